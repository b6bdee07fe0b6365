' Replaces part of the maker's in-house framework, which cannot be had: the notes window of a document. It lists
' the notes of (district, year, note type, document number) from the notes service and, unless it is opened for
' viewing only, adds the note the user types.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem
    Public Class frmNotes
        Inherits Form

        Private ReadOnly _path As String
        Private ReadOnly _user As String
        Private ReadOnly grdNotes As New DataGridView With {.Name = "grdNotes", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Private ReadOnly txtNote As New TextBox With {.Name = "txtNote", .Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
        Private ReadOnly btnSave As New Button With {.Name = "btnSave", .Text = "Save", .Dock = DockStyle.Right, .Width = 80}
        Private ReadOnly btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Dock = DockStyle.Right, .Width = 80}
        Private ReadOnly lblStatus As New Label With {.Name = "lblStatus", .Dock = DockStyle.Bottom, .Height = 18}

        Private Class Note
            Public Seq As Object, User As String, [Date] As Object, Text As String
        End Class

        Public Sub New(mode As DATA_FORM_MODE, noteType As String, docNo As String, year As String, diNo As String)
            Me.New(mode, noteType, docNo, year, diNo, TELTANORClass.UserXrefNo)
        End Sub

        Public Sub New(mode As DATA_FORM_MODE, noteType As String, docNo As String, year As String, diNo As String, userXrefNo As String)
            _path = "/notes/" & String.Join("/", {diNo, year, noteType, docNo}.Select(Function(s) Uri.EscapeDataString(Trim(s))))
            _user = userXrefNo
            Text = "Notes - " & noteType & " " & Trim(docNo)
            Size = New Size(640, 480)
            StartPosition = FormStartPosition.CenterParent
            For Each c In {"Seq", "User", "Date", "Text"}
                grdNotes.Columns.Add(c, c)
            Next
            grdNotes.Columns("Text").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Dim pnlEntry As New Panel With {.Dock = DockStyle.Bottom, .Height = 90}
            pnlEntry.Controls.AddRange(New Control() {txtNote, btnSave, btnClose})
            Controls.AddRange(New Control() {grdNotes, pnlEntry, lblStatus})
            ' Viewing only: the notes are listed, nothing can be added.
            If mode <> DATA_FORM_MODE.A_ModeAdd AndAlso mode <> DATA_FORM_MODE.A_ModeUpdate Then
                txtNote.ReadOnly = True
                btnSave.Enabled = False
            End If
            AddHandler btnSave.Click, AddressOf btnSave_Click
            AddHandler btnClose.Click, Sub() Close()
            AddHandler Load, Sub() LoadNotes()
        End Sub

        Private Sub LoadNotes()
            grdNotes.Rows.Clear()
            Try
                For Each n In GetSvc(Of List(Of Note))(_path)
                    grdNotes.Rows.Add(n.Seq, n.User, n.Date, n.Text)
                Next
                lblStatus.Text = grdNotes.RowCount & " note(s)"
            Catch ex As Exception
                lblStatus.Text = "The notes could not be read: " & ex.Message
            End Try
        End Sub

        Private Sub btnSave_Click(sender As Object, e As EventArgs)
            If txtNote.Text.Trim = "" Then Exit Sub
            Try
                PostSvc(Of Object)(_path, New With {.User = _user, .Text = txtNote.Text})
                txtNote.Clear()
                LoadNotes()
            Catch ex As Exception
                lblStatus.Text = "The note could not be saved: " & ex.Message
            End Try
        End Sub
    End Class
End Namespace
