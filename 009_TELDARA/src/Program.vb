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
        Application.Run(New MainForm())
    End Sub
End Module
