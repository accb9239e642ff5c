Public Class CommonClasses

    ''' <summary>A document row: a file in a folder, or a tab's sub-folder.</summary>
    Public Class Document
        Public Enum enumDocumentType As Byte
            eDocument = 0
            Folder = 1
        End Enum

        Public DocumentID As Integer
        Public CabinetID As Integer
        Public FolderID As Integer
        Public Name As String
        Public Extension As String
        Public Type As enumDocumentType
        Public CheckedOut As Boolean
        Public CheckedOutByUserID As Integer
        Public AttachedToID As Integer
        Public PathToDocument As String
    End Class

    ''' <summary>One index value of a folder being created, with the index's type.</summary>
    Public Class Folder
        Public IndexID As Integer
        Public IndexType As Integer
        Public IndexValue As String
    End Class

End Class
