''' <summary>
''' Adds no behaviour; its panel and five combo boxes come from InitializeComponent.
''' </summary>
Public Class ucSegments

End Class
