Imports GarroLia.Docs.Framework.Data
Imports GarroLia.Docs.Framework.Core

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Configuration
Imports System.Security.Cryptography
Imports System.Windows.Forms.Application

Public Class busUsers

    Public Sub GetUsers(ByRef dtUsers As DataTable)
        Dim oUsers As New datUsers
        oUsers.GetUsers(dtUsers)

    End Sub

    Public Sub EnableUser(ByVal UserID As Integer)

        Dim oUsers As New datUsers
        oUsers.EnableUser(UserID)

    End Sub

    Public Sub DisableUser(ByVal UserID As Integer)

        Dim oUsers As New datUsers
        oUsers.DisableUser(UserID)

    End Sub

    ''' <summary>
    ''' The password is passed through busOther.Encrypt before it reaches the data layer. The result
    ''' is whatever datUsers.CreateUser returns.
    ''' </summary>
    Public Function CreateUser(ByVal UserName As String, ByVal Password As String, ByVal IsDisabled As Boolean) As Integer

        Dim oOther As New busOther
        Dim EncryptedPassword As String = oOther.Encrypt(Password)

        Dim oUsers As New datUsers
        Return oUsers.CreateUser(UserName, EncryptedPassword, IsDisabled)

    End Function

    ''' <summary>
    ''' The supplied password is encrypted again on every edit, so callers must pass plain text,
    ''' even when the password is unchanged.
    ''' </summary>
    Public Sub EditUser(ByVal UserName As String, ByVal Password As String, ByVal IsDisabled As Boolean, ByVal UserID As Integer)

        Dim oOther As New busOther
        Dim EncryptedPassword As String = oOther.Encrypt(Password)

        Dim oUsers As New datUsers
        oUsers.EditUser(UserName, EncryptedPassword, IsDisabled, UserID)

    End Sub

    ''' <summary>
    ''' The proxy is obtained through .NET Remoting at the configured path. It releases the seat
    ''' identified by the LoginUniqueID that ValidateLogin stored.
    ''' </summary>
    Public Sub LogOut()

        Dim t As Type = GetType(busDocumentTransfer)
        Dim DocTransfer As busDocumentTransfer = CType(Activator.GetObject(t, SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
        DocTransfer.Logout(SharedItems.LoginUniqueID)

    End Sub

    ''' <summary>
    ''' The steps run in order: server expiry check, connection type setup, credential check against
    ''' the encrypted password, then a seat request. It returns the user ID, or a value of zero or
    ''' below on failure.
    ''' </summary>
    Public Function ValidateLogin(ByVal UserName As String, ByVal Password As String) As Integer

        Dim oUsers As New datUsers

        'The Remoting Configuration file has remoting mode set to Singleton.
        'Therefore, only one instance of the requested object will exist at a time.

        Dim DocTransfer As busDocumentTransfer
        DocTransfer = CType(Activator.GetObject( _
            GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer),  _
            busDocumentTransfer)


        ' Expiry is checked before any database access, so an expired server rejects every login.
        If (DocTransfer.HasServerExpired() = True) Then
            Throw New Exception("Registration expired.")
        End If


        ' The connection type is taken from the server before datUsers runs the credential query.
        oUsers.SetDBConnectionTypeFromTheServer()

        'Business validation for user name and password
        'Default to invalid
        Dim result As Integer
        Dim oOther As New busOther
        Dim EncryptedPassword As String = oOther.Encrypt(Password)

        result = oUsers.ValidateLogin(UserName, EncryptedPassword)

        If result > 0 Then

                'Update username and password if successful
                SharedItems.Username = UserName
                SharedItems.Password = Password
                SharedItems.UserID = result

                Dim sIPNumber As String

                Dim HostEntry As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName)
                If (HostEntry.AddressList.Length = 0) Then
                    sIPNumber = "0.0.0.0"
                Else
                    sIPNumber = HostEntry.AddressList(0).ToString()
                End If

                Dim uniqueid As String
                ' Login returns a session ID, or the text "MAXUSERCOUNTREACHED" when no seat is
                ' free.
                uniqueid = DocTransfer.Login(UserName, sIPNumber, My.Computer.Name)

                If uniqueid = "MAXUSERCOUNTREACHED" Then
                    ' By this point the username, password and UserID are already stored in
                    ' SharedItems, while LoginUniqueID keeps its earlier value.
                    Throw New Exception("Maximum user count reached.  Please logout from other systems to continue.  If you require more user licenses, please contact sales@vendor.example for assistance.")
                Else
                    SharedItems.LoginUniqueID = uniqueid
                End If

            Else
                ' A failed check clears the shared credentials and sets UserID to -1.
                SharedItems.Username = String.Empty
                SharedItems.Password = String.Empty
                SharedItems.UserID = -1

            End If

        Return result

    End Function

    ''' <summary>
    ''' The server is called with the ID obtained at login. The seat it refers to is the one LogOut
    ''' releases.
    ''' </summary>
    Public Sub KeepLicUpToDate(ByVal UniqueID As String)

        Dim t As Type = GetType(busDocumentTransfer)
        Dim DocTransfer As busDocumentTransfer = CType(Activator.GetObject(t, SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
        DocTransfer.KeepLicUpToDate(UniqueID)

    End Sub

End Class
