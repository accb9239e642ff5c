''' <summary>
''' Adds no members or handlers, so only the designer's single check box shows.
''' </summary>
Public Class frmCheckOut

End Class
