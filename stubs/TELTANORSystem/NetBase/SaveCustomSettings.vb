' Replaces part of the maker's in-house framework, which cannot be had: saved grid layouts and form sizes, kept in the user's settings file.
Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>Writes at once to the settings file that QSSXDSProxy uses (section "Grid:key" or "Form:name key").</summary>
    Public Module SaveCustomSettings
        Private Sub Store(section As String, values As Dictionary(Of String, String))
            Dim settings = QSSXDSProxy.ReadSettings()
            settings(section) = values
            QSSXDSProxy.WriteSettings(settings)
        End Sub

        Private Function Stored(section As String) As Dictionary(Of String, String)
            Dim settings = QSSXDSProxy.ReadSettings()
            If settings.ContainsKey(section) Then Return settings(section)
            Return Nothing
        End Function

        ''' <summary>Each column's order, width and visibility under the key ("displayIndex,width,visible"). The three flags have no meaning here.</summary>
        Public Sub SaveGridSettings(grid As DataGridView, flag1 As Boolean, flag2 As Boolean, flag3 As Boolean, key As String)
            Dim values As New Dictionary(Of String, String)
            For Each c As DataGridViewColumn In grid.Columns
                values(c.Name) = c.DisplayIndex & "," & c.Width & "," & c.Visible
            Next
            Store("Grid:" & key, values)
        End Sub

        Public Sub LoadGridSettings(grid As DataGridView, flag1 As Boolean, flag2 As Boolean, flag3 As Boolean, key As String)
            Dim values = Stored("Grid:" & key)
            If values Is Nothing Then Return
            For Each kv In values.OrderBy(Function(v) CInt(v.Value.Split(","c)(0)))
                If Not grid.Columns.Contains(kv.Key) Then Continue For
                Dim parts = kv.Value.Split(","c)
                Dim c = grid.Columns(kv.Key)
                c.DisplayIndex = Math.Min(CInt(parts(0)), grid.Columns.Count - 1)
                c.Width = CInt(parts(1))
                c.Visible = CBool(parts(2))
            Next
        End Sub

        Public Sub SaveFormSettings(form As Form, key As String)
            Dim b = If(form.WindowState = FormWindowState.Normal, form.Bounds, form.RestoreBounds)
            Store("Form:" & form.Name & key, New Dictionary(Of String, String) From {
                  {"Left", CStr(b.Left)}, {"Top", CStr(b.Top)}, {"Width", CStr(b.Width)}, {"Height", CStr(b.Height)}})
        End Sub

        ''' <summary>The saved size and position, or the given default size.</summary>
        Public Sub LoadFormSettings(form As Form, defaultWidth As Integer, defaultHeight As Integer, key As String)
            Dim values = Stored("Form:" & form.Name & key)
            If values Is Nothing Then
                form.Size = New Size(defaultWidth, defaultHeight)
                Return
            End If
            form.StartPosition = FormStartPosition.Manual
            form.Bounds = New Rectangle(CInt(values("Left")), CInt(values("Top")), CInt(values("Width")), CInt(values("Height")))
        End Sub
    End Module
End Namespace
