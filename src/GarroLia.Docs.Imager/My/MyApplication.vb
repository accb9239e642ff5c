Imports GarroLia.Docs

Namespace My
    Partial Friend Class MyApplication

        ''' <summary>
        ''' The same user name and e-mail go to both Register calls below; only the code differs per
        ''' library.
        ''' </summary>
        Dim User As String = "Sample Registrant"
        Dim Email As String = "registrant@mail.example"
        Dim RegCodeTwain As String = "YOUR-TWAIN-REGISTRATION-CODE"

        Dim RegCodeImaging As String = "YOUR-IMAGING-REGISTRATION-CODE"

        ''' <summary>
        ''' Handles Startup, which runs before OnCreateMainForm creates the main form, so both
        ''' libraries are registered before any window code uses them.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Register the Twain Library globally
            Dim twainSettings As Vintasoft.Twain.TwainGlobalSettings

            twainSettings = New Vintasoft.Twain.TwainGlobalSettings()
            twainSettings.Register(User, Email, RegCodeTwain)

            Dim imagingSettings As Vintasoft.Imaging.ImagingGlobalSettings

            ' Registered like Twain, but with its own imaging code.
            imagingSettings = New Vintasoft.Imaging.ImagingGlobalSettings()
            imagingSettings.Register(User, Email, RegCodeImaging)

        End Sub
    End Class
End Namespace
