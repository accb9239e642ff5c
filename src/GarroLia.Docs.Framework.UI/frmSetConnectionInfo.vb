''' <summary>
''' Shows the server address currently in use and saves a replacement to a per-user XML file that
''' only takes effect after a restart. On load, GetInfo lists the current address. Save Settings
''' rejects a blank entry, then SaveChanges overwrites the file, tells the user to restart and
''' closes the dialog. On any error the message is shown and the dialog stays open.
''' ChangeMyAppScopedSetting edits the executable's own config file instead, rewriting the value of
''' a named setting under applicationSettings.
''' </summary>
Public Class frmSetConnectionInfo


    Private Sub GetInfo()
        ' Reads the shared in-memory address rather than the saved file. SaveChanges does not
        ' change it, so the list still shows the old address after a save.
        Me.ListBoxControl1.Items.Add("GarroLia Server: " & GarroLia.Docs.Framework.Core.SharedItems.ServerAddress.Trim)

    End Sub

    Private Sub btnSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSettings.Click
        Try
            ' Trimming first means an entry of only spaces counts as blank too. The exception goes
            ' to the catch below, so this message and any other failure reach the user the same
            ' way.
            If String.IsNullOrEmpty(Me.txtServerAddress.Text.Trim) Then
                Throw New Exception("GarroLia Server address Cannot be blank.")
            End If

            SaveChanges()

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub SaveChanges()
        Dim path As String
        Dim appPath As String
        Dim writer As Xml.XmlTextWriter
        Try
            ' The file sits in the roaming application-data folder, so each Windows user has their
            ' own copy. Opening the writer replaces any existing file.
            appPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            path = System.IO.Path.Combine(appPath, "GarroLiaConfig.xml")

            ' Passing Nothing as the encoding makes the writer use UTF-8 and omit the encoding
            ' attribute from the declaration.
            writer = New Xml.XmlTextWriter(path, Nothing)
            With writer
                .Indentation = 3
                .IndentChar = " "c

                .Formatting = Xml.Formatting.Indented

                .WriteStartDocument()
                .WriteStartElement("DocRootElement")
                ' Produces DocRootElement holding one ServerAddress element. For an entry of "
                ' srv01 " the stored text is "srv01".
                .WriteElementString("ServerAddress", Me.txtServerAddress.Text.Trim)

                .WriteEndElement()

                .WriteEndDocument()

            End With
            ' The file is flushed and closed before the restart prompt, so it is complete by the
            ' time the user acts on it.
            writer.Flush()
            writer.Close()

            DevExpress.XtraEditors.XtraMessageBox.Show("Please restart the application for changes to take effect.", GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)


            Me.Close()

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub
    Private Sub ChangeMyAppScopedSetting(ByVal SettingToChange As String, ByVal newValue As String)
        Dim xDoc As Xml.XmlDocument
        Dim xNode As Xml.XmlNode
        Dim config As System.Configuration.Configuration

        config = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None)

        Dim index1 As Integer
        Dim index2 As Integer
        Dim index3 As Integer
        Dim index4 As Integer

        xDoc = New Xml.XmlDocument

        Try
            With xDoc
                ' Keeping whitespace lets the saved file keep its original layout. A null resolver
                ' stops external resources from being fetched while loading.
                .PreserveWhitespace = True
                .XmlResolver = Nothing
                .Load(config.FilePath.Trim)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try

            ' Walks from each applicationSettings element to its section children, then to each
            ' setting element. A setting matches when its first attribute equals SettingToChange;
            ' with name as the first attribute, "ServerAddress" matches. Each value child of every
            ' match gets newValue. If nothing matches, the file is saved unchanged.
            For index1 = 0 To xDoc.GetElementsByTagName("applicationSettings").Count - 1
                For index2 = 0 To xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Count - 1
                    For index3 = 0 To xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Count - 1
                        If xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Item(index3).Name = "setting" Then
                            If xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Item(index3).Attributes.Item(0).Value = SettingToChange Then
                                For index4 = 0 To xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Item(index3).ChildNodes.Count - 1
                                    If xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Item(index3).ChildNodes.Item(index4).Name = "value" Then
                                        xDoc.GetElementsByTagName("applicationSettings").Item(index1).ChildNodes.Item(index2).ChildNodes.Item(index3).ChildNodes.Item(index4).InnerText = newValue
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
            Next
            xDoc.Save(config.FilePath.Trim)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmSetConnectionInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.GetInfo()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close is called as well as the button's DialogResult, because DialogResult alone does
        ' not close a form that was shown modeless.
        Me.Close()
    End Sub
End Class
