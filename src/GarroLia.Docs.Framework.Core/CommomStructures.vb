Public Class CommomStructures

    ''' <summary>One seat taken on the server; TimeStamp is when it lapses unless kept alive.</summary>
    <Serializable()> Public Structure UserLog
        Public UniqueID As String
        Public UserName As String
        Public ComputerIP As String
        Public ComputerName As String
        Public TimeStamp As DateTime
    End Structure

    ''' <summary>One index value of a folder being edited.</summary>
    Public Class FolderIndex
        Public IndexID As Integer
        Public IndexValue As String
    End Class

    Public Enum AuditItem As Byte
        Folder = 0
        Document = 1
    End Enum

    Public Enum AuditAction As Byte
        Create = 0
        Delete = 1
    End Enum

End Class
