' Stand-in server: replaces the district's requisition socket server, HR Web API and framework services, which
' cannot be had here. Starts StandInServer with the settings of App.config and serves until the process is ended.
Imports System.Configuration
Imports System.Threading

Module Program
    Sub Main()
        Dim settings = ConfigurationManager.AppSettings
        Dim dataFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, settings("DataFile").Replace("\"c, Path.DirectorySeparatorChar))
        Dim server As New StandInServer(dataFile, CInt(settings("SocketPort")), CInt(settings("WebApiPort")), settings("ListenHost"))
        server.Start()
        Console.WriteLine("MideNor stand-in server on " & settings("ListenHost") & ": socket port " & settings("SocketPort") &
                          ", Web API port " & settings("WebApiPort") & ". End it with Ctrl+C.")
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
