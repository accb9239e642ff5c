''' <summary>
''' Values shared by every layer of one process: the server's address and remoting ports, the
''' database kind and connection, the logged-in user, and the client's view settings.
''' </summary>
Public Class SharedItems

    Public Enum DataConnectionType As Integer
        SQLSERVER = 0
        SQLCE = 1
        ACCESS = 2
        MYSQL = 3
        FirstFiler = 4
        Oracle = 5
    End Enum

    ''' <summary>How the Data layer's exec calls treat a command: fill a table, or run it.</summary>
    Public Enum execType As Integer
        Data = 0
        NonQuery = 1
    End Enum

    ''' <summary>An index's Type column, which decides its folder-table column type.</summary>
    Public Enum DataTypeFields As Byte
        TEXT = 0
        NUMERIC = 1
        [INTEGER] = 2
        [DATE] = 3
    End Enum

    Public Const MsgCaption As String = "GarroLia Docs"

    Public Shared ServerAddress As String = "127.0.0.1"
    Public Shared RemotingPortDocumentTransfer As Integer = 55650
    Public Shared RemotingPortAccessRemote As Integer = 55651
    Public Shared ChannelType As String = "tcp"
    Public Shared ChunkSize As Integer = 1048576

    Public Shared DataConnType As DataConnectionType = DataConnectionType.SQLCE
    Public Shared SQLConnectionString As String

    Public Shared UserID As Integer
    Public Shared Username As String
    Public Shared Password As String
    Public Shared LoginUniqueID As String
    Public Shared ActiveUsers As List(Of CommomStructures.UserLog)
    Public Shared ShutItDown As Boolean

    Public Shared MaxReturnCountForSQL As Integer = 100
    Public Shared PreviewEnabled As Boolean
    Public Shared PreviewOnBottom As Boolean
    Public Shared ShowFolderIndexes As Boolean
    Public Shared ShowFolderNotes As Boolean
    Public Shared ShowDocsOnBottom As Boolean
    Public Shared ShowDocTabs As Boolean
    Public Shared LastOpenedCabinetID As Integer
    Public Shared LastSimpleTemplateIDNew As Integer
    Public Shared LastSimpleManagerIDScan As Integer
    Public Shared LastSimpleTemplateIDScan As Integer
    Public Shared FolderSplitWidth As Integer
    Public Shared DocumentSplitWidth As Integer
    Public Shared MainSplitWidth As Integer

    Public Shared Function GetRemotingPath_DocumentTransfer() As String
        Return ChannelType & "://" & ServerAddress & ":" & RemotingPortDocumentTransfer.ToString & "/busDocumentTransfer"
    End Function

    Public Shared Function GetRemotingPath_AccessRemote() As String
        Return ChannelType & "://" & ServerAddress & ":" & RemotingPortAccessRemote.ToString & "/dtAccessRemote"
    End Function

End Class
