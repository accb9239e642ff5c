Option Strict On
Option Explicit On
Option Infer Off

Imports System.Xml
Imports System.Threading
Imports GarroLia.Docs.Framework.Core

Module Module1
    Private siMutex As Mutex
    Public Sub main()
        ' False means this call does not take ownership; other copies that create a mutex with the
        ' same name share it.
        siMutex = New Mutex(False, "aUniqueName")
        ' A zero timeout returns at once, so a second copy shows the message and exits before any
        ' window opens.
        If siMutex.WaitOne(0, False) = False Then
            MessageBox.Show("Application is already running.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        'Register the object that provides the license key
        Dim li As Vintasoft.Imaging.ImagingGlobalSettings = New Vintasoft.Imaging.ImagingGlobalSettings()
        li.Register("Registered Licensee", "licensee@mail.example", "REGISTRATION-CODE-PLACEHOLDER")

        'Retrieve and Assign local properties
        If My.Settings.IsUpgradeSettingsRequired Then
            My.Settings.Upgrade()
            My.Settings.IsUpgradeSettingsRequired = False
        End If

        Call GetAndSetCommonItems()
        SharedItems.RemotingPortAccessRemote = My.Settings.RemotingPortAccessRemote
        SharedItems.RemotingPortDocumentTransfer = My.Settings.RemotingPortDocumentTransfer
        SharedItems.ChannelType = My.Settings.ChannelType
        SharedItems.ChunkSize = My.Settings.ChunkSize
        SharedItems.PreviewOnBottom = My.Settings.PreviewOnBottom
        SharedItems.PreviewEnabled = My.Settings.PreviewEnabled
        SharedItems.MaxReturnCountForSQL = My.Settings.MaxReturnCountForSQL

        ' This call blocks until the main window closes, which is why the mutex is released only
        ' afterwards.
        System.Windows.Forms.Application.Run(New frmContainer)

        siMutex.ReleaseMutex()
    End Sub

    Private Sub GetAndSetCommonItems()
        Dim xtwFile As XmlTextWriter
        Dim dsSettings As DataSet
        Dim xmlFile As String
        Dim xmlFolderLocation As String

        Try
            xmlFolderLocation = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            xmlFile = System.IO.Path.Combine(xmlFolderLocation, "GarroLiaConfig.xml")

            'Create the file location if it doesnt exist
            If Not System.IO.Directory.Exists(xmlFolderLocation) Then
                System.IO.Directory.CreateDirectory(xmlFolderLocation)
            End If

            'Create an xml file
            If Not System.IO.File.Exists(xmlFile) Then
                'Assign up all needed settings and create the file for the first time
                xtwFile = New XmlTextWriter(xmlFile, Nothing)

                ' The new file holds a root element with one ServerAddress child, indented by
                ' three spaces. The default is then applied directly, without reading the file
                ' back.
                With xtwFile
                    .Indentation = 3
                    .IndentChar = Chr(32)
                    .Formatting = Formatting.Indented
                    .WriteStartDocument()
                    .WriteStartElement("DocRootElement")

                    'One line for each setting needed
                    .WriteElementString("ServerAddress", "127.0.0.1")

                    .WriteEndElement()
                    .WriteEndDocument()
                End With

                xtwFile.Flush()
                xtwFile.Close()

                'default
                SharedItems.ServerAddress = "127.0.0.1"
                Return
            End If

            'Read settings from file

            'Open the XML file
            dsSettings = New DataSet
            ' With DTD processing prohibited and no resolver, the reader does not load external
            ' entities.
            Using xrSettings As XmlReader = XmlReader.Create(xmlFile, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing})
                dsSettings.ReadXml(xrSettings)
            End Using

            ' The address comes from the first row of the first inferred table. A missing column
            ' or row throws into the Catch, which also falls back to 127.0.0.1.
            If dsSettings.Tables.Count > 0 Then
                SharedItems.ServerAddress = dsSettings.Tables(0).Rows(0)("ServerAddress").ToString().Trim()
            Else
                'default
                SharedItems.ServerAddress = "127.0.0.1"
            End If

        Catch ex As Exception
            'default
            SharedItems.ServerAddress = "127.0.0.1"

            'Nothing to do this should the file not be found
            Exit Sub
        End Try
    End Sub
End Module
