' Stand-in for Microsoft SQL Server: listens on 127.0.0.1 at the port in App.config and serves each
' client (System.Data.SqlClient over TDS) on its own thread, with MariaDB doing the work.
Imports System.Configuration

    Module Program
        Sub Main()
            Dim port = CInt(ConfigurationManager.AppSettings("Port"))
            Dim mariaDb = ConfigurationManager.AppSettings("MariaDb")
            Helpers.Install(mariaDb)
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
            Do
                Dim client = listener.AcceptTcpClient()
                client.NoDelay = True
                Dim s As New Session(client, mariaDb)
                Dim t As New Thread(AddressOf s.Run) With {.IsBackground = True}
                t.Start()
            Loop
        End Sub
    End Module
