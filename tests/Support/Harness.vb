Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports MideNor
Imports MideNorServer
Imports TELTANORSystem.GUI.Controls

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the stand-in server on free ports with a fresh copy of its seed data, signs a seed user in
''' the way Sub Main does, and answers the dialogs the program opens while a test drives it.
''' </summary>
Public Module Harness

    Private _server As StandInServer
    Private ReadOnly _answers As New List(Of Windows.Forms.Timer)
    Public DataFolder As String

    Public Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>A new server and a new user folder (unless one is given, to see settings kept between starts).</summary>
    Public Sub SignIn(user As String, Optional keepFolder As String = Nothing)
        ' Answers an earlier test left waiting must not answer this test's dialogs.
        For Each t In _answers
            t.Dispose()
        Next
        _answers.Clear()
        _server?.Stop()
        Dim socketPort = FreePort(), httpPort = FreePort()
        _server = New StandInServer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "seed.json"), socketPort, httpPort, "127.0.0.1")
        _server.Start()
        DataFolder = If(keepFolder, Path.Combine(Path.GetTempPath(), "midenor-tests", Guid.NewGuid().ToString("N")))
        EntryPoint.Connect("127.0.0.1", socketPort, httpPort, "01", "26", user, DataFolder)
    End Sub

    ''' <summary>
    ''' Signs the user in and opens the main window as Sub Main does; Load runs the first reads, then the
    ''' background worker fills the HR grid's flags.
    ''' </summary>
    Public Function StartMain(Optional user As String = "JSMITH", Optional keepFolder As String = Nothing) As frmMain
        SignIn(user, keepFolder)
        Dim f As New frmMain
        f.Show()
        Pump()
        WaitFor(Function() Not f.bgrMasterFiles.IsBusy, "the background worker")
        Return f
    End Function

    ''' <summary>StartMain, then the Requisition Queue tab is chosen.</summary>
    Public Function StartOnReqTab(Optional user As String = "JSMITH") As frmMain
        Dim f = StartMain(user)
        f.TabControl1.SelectedTab = f.TabReqQueue
        Pump(100)
        Return f
    End Function

    ''' <summary>The grid of the tab shown: the requisitions on the Requisition Queue tab, else the HR requests.</summary>
    Public Function Grid(f As frmMain) As TELTANORGridNET
        Return If(f.TabControl1.SelectedTab Is f.TabReqQueue, f.grdQueueResults, f.grdHRWFQueueResults)
    End Function

    ''' <summary>The row of the shown grid with the request (ReqNo) or requisition (Req#) number; Nothing when none.</summary>
    Public Function Row(f As frmMain, number As String) As DataGridViewRow
        Dim g = Grid(f), key = If(g Is f.grdQueueResults, "Req#", "ReqNo")
        Return g.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells(key).Value) = number)
    End Function

    Public Function Cell(f As frmMain, column As String, number As String) As String
        Return CStr(Row(f, number)?.Cells(column).Value)
    End Function

    ''' <summary>Ticks the rows' select boxes in the shown grid, as the user does before a toolbar action.</summary>
    Public Sub Tick(f As frmMain, ParamArray numbers As String())
        For Each n In numbers
            Grid(f).SetCellValue(0, Row(f, n).Index, True)
        Next
        Grid(f).EndEdit()
    End Sub

    ''' <summary>A left click on a cell of the shown grid, as the grid raises it.</summary>
    Public Sub ClickCell(f As frmMain, column As String, number As String)
        Dim g = Grid(f)
        GetType(DataGridView).GetMethod("OnCellMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g,
            {New DataGridViewCellMouseEventArgs(g.Columns(column).Index, Row(f, number).Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
    End Sub

    ''' <summary>Closes the next print preview and hands back its caption and text.</summary>
    Public Function Preview() As Func(Of String())
        Dim seen As String() = Nothing
        WhenShown(Of Form)(Sub(p)
                               seen = {p.Text, p.Controls("txtInstaPrint").Text}
                               p.Close()
                           End Sub, Function(p) p.Name = "frmInstaPrint")
        Return Function() seen
    End Function

    ''' <summary>Lets the window handle what is waiting (paint, posted replies, the background worker).</summary>
    Public Sub Pump(Optional ms As Integer = 300)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Waits, handling window messages, until the condition holds (or fails the test after 20 s).</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional what As String = "condition")
        Dim until = DateTime.Now.AddSeconds(20)
        Do Until condition()
            If DateTime.Now > until Then Throw New TimeoutException("Timed out waiting for " & what)
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Answers the next open form that matches: the action runs from a timer of this thread, so it also
    ''' runs inside a modal dialog's loop. Returns a function that tells whether it has run.
    ''' </summary>
    Public Function WhenShown(Of T As Form)(act As Action(Of T), Optional match As Func(Of T, Boolean) = Nothing) As Func(Of Boolean)
        Dim done = False
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        _answers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (match Is Nothing OrElse match(x)))
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   done = True
                                   act(f)
                               End Sub
        timer.Start()
        Return Function() done
    End Function

    ''' <summary>Answers the next message box with the given result and hands back its text.</summary>
    Public Function WhenMessageBox(Optional result As DialogResult = DialogResult.OK) As Func(Of String)
        Dim text As String = Nothing
        WhenShown(Of Form)(Sub(f)
                               text = MessageText(f)
                               f.DialogResult = result
                               f.Close()
                           End Sub, Function(f) f.GetType().Name = "MessageBoxForm")
        Return Function() text
    End Function

    Private Function MessageText(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field?.GetValue(f)?.ToString(), f.Text)
    End Function

    ''' <summary>
    ''' Puts a main window away without closing it: its FormClosed ends the process with End, which
    ''' would end the test run too.
    ''' </summary>
    Public Sub DisposeMain(f As frmMain)
        f.Dispose()
        Pump(100)
    End Sub

End Module
