' Stands in for java.io.FileInputStream (the Java class library reached through IKVM); hands on to System.IO.FileStream.
Imports System.IO

Namespace Global.java.io

    Public Class FileInputStream

        Private ReadOnly stream As FileStream

        Public Sub New(name As String)
            stream = New FileStream(name, FileMode.Open, FileAccess.Read, FileShare.Read)
        End Sub

        ' As in Java: the number of bytes read, or -1 at the end of the file.
        Public Function read(b As Byte(), off As Integer, len As Integer) As Integer
            Dim n = stream.Read(b, off, len)
            Return If(n = 0 AndAlso len > 0, -1, n)
        End Function

        Public Sub close()
            stream.Dispose()
        End Sub

    End Class

End Namespace
