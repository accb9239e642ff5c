' Stands in for tessnet2's Word (one word recognised by the Tesseract OCR wrapper).
Namespace Global.tessnet2

    Public Class Word

        Public Property Text As String

    End Class

End Namespace
