Imports System.Configuration
Imports TELDARA.CoreLib

''' <summary>
''' The start: reads the settings (App.config), loads the session of the configured user and unit from
''' the database, and shows the main window.
''' </summary>
Module Program
    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Try
            Db.ConnectionString = ConfigurationManager.ConnectionStrings("TELDARA").ConnectionString
            SessionHelper.Load(ConfigurationManager.AppSettings("User"), CInt(ConfigurationManager.AppSettings("DonVi")))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TELDARA", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' A form's unhandled error is shown and the program goes on, as .NET's own error dialog lets it (Mono would end it).
        AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, "TELDARA", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Application.Run(New MainForm())
    End Sub
End Module
