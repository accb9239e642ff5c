''' <summary>
''' Declares no members; the form's controls and layout come from its designer partial.
''' </summary>
Public Class frmNewDocumentAdvanced

End Class
