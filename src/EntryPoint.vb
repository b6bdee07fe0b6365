Imports System.Configuration
Imports System.IO
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The program's start: reads App.config, prepares the connection to the server and runs frmMain.
''' </summary>
Public Module EntryPoint

    ''' <summary>The application's socket to the requisition server.</summary>
    Public GLSocketProxy As TELTANORSocketProxy
    ''' <summary>Carries the server's replies to the socket's users.</summary>
    Public GLSCB As MySocketCallBack
    ''' <summary>Carries the progress of server requests to the status strip.</summary>
    Public GLSSCB As MyProgressCallBack

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        Dim settings = ConfigurationManager.AppSettings
        Connect(settings("ServerHost"), CInt(settings("SocketPort")), CInt(settings("WebApiPort")), settings("District"),
                settings("Year"), settings("User"), settings("DataFolder"), settings("ServerDataType"))

        ' frmMain closes the wait form when it is first shown.
        frmWait.Show()
        frmWait.Refresh()
        Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' Fills the signed-in user and the server addresses, and creates the socket and its callbacks.
    ''' Without a data folder the user's settings go to a folder of their own under the local
    ''' application data folder.
    ''' </summary>
    Public Sub Connect(ByVal host As String, ByVal socketPort As Integer, ByVal webApiPort As Integer, ByVal district As String,
                       ByVal year As String, ByVal user As String, Optional ByVal dataFolder As String = "",
                       Optional ByVal serverDataType As String = "QDBI")
        TELTANORClass.ServerHost = host
        TELTANORClass.Port = socketPort
        TELTANORClass.WebApiPort = webApiPort
        TELTANORClass.UserDiNo = district
        TELTANORClass.UserYear = year
        TELTANORClass.UserXrefNo = user
        TELTANORClass.SessionID = Guid.NewGuid().ToString("N")

        If String.IsNullOrWhiteSpace(dataFolder) Then
            dataFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "MideNor", user)
        End If
        Directory.CreateDirectory(Path.Combine(dataFolder, "temp"))
        TELTANORGlobal.TELTANORPathDataQCCUser = dataFolder

        GLSCB = New MySocketCallBack
        GLSSCB = New MyProgressCallBack
        GLSocketProxy = New TELTANORSocketProxy(host, socketPort, GLSCB, GLSSCB)
        GLSocketProxy.ServerDataType = serverDataType

        ' The user's purchasing security is loaded at sign-in: frmMain's routing status reply
        ' (03/15) reads it before frmMain loads the rest of the security.
        QSSXDSProxy.SecurityRequestForModule("QPERSONNEL", "QMNGT")
        QSSXDSProxy.SecurityRetrieveForModule("QPERSONNEL", "QMNGT", False, True)
        _USERSEC_GUIPURCH.Initialize()
    End Sub

    ''' <summary>Shows the product name and version.</summary>
    Public Sub ShowAbout()
        Dim info = Reflection.Assembly.GetExecutingAssembly().GetName()
        Using frmAbout As New Form With {.Name = "frmAbout", .Text = "About " & info.Name, .ClientSize = New Size(300, 90),
                                         .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False,
                                         .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
            frmAbout.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                                  .Text = info.Name & vbCrLf & "Version " & info.Version.ToString()})
            frmAbout.ShowDialog()
        End Using
    End Sub

End Module
