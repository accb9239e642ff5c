Public Class busFTS

End Class
