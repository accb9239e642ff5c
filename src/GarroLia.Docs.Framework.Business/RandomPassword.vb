''' <summary>Random letters and digits, used to pad the licence text.</summary>
Public Class RandomPassword

    Private Const Characters As String = "abcdefghijkmnopqrstuvwxyzABCDEFGHJKLMNPQRSTUVWXYZ23456789"
    Private Shared ReadOnly Rng As New Random

    ''' <summary>Exactly Length characters: the licence file is read back by skipping them.</summary>
    Public Shared Function Generate(ByVal Length As Integer) As String
        Dim chars(Length - 1) As Char
        SyncLock Rng
            For i As Integer = 0 To Length - 1
                chars(i) = Characters(Rng.Next(Characters.Length))
            Next
        End SyncLock
        Return New String(chars)
    End Function

End Class
