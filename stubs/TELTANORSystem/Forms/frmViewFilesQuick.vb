' Replaces part of the maker's in-house framework, which cannot be had: the quick list of a requisition's (or PO's)
' attachments, read from the attachments service. Opening one writes it to TELTANORPathDataQCCUser\temp\ and shows it
' in the print preview when it is text.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem
    Public Class frmViewFilesQuick
        Inherits Form

        Public Enum FormMode
            Requisition
        End Enum

        Public Class AttachmentLookupData
            Public Attachment_DataSet As DataSet
        End Class

        Private Class Attachment
            Public DocType As String, Description As String, FileName As String, Content As String
        End Class

        Public Property AttachmentData As New AttachmentLookupData

        Private ReadOnly grdFiles As New DataGridView With {.Name = "grdFiles", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

        Public Sub New()
            Text = "Attachments"
            Size = New Size(560, 320)
            StartPosition = FormStartPosition.CenterParent
            grdFiles.Columns.Add("gDocType", "Type")
            grdFiles.Columns.Add("gDescription", "Description")
            grdFiles.Columns.Add("gFileName", "File")
            grdFiles.Columns("gDescription").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Controls.Add(grdFiles)
            AddHandler grdFiles.CellDoubleClick, Sub(s As Object, e As DataGridViewCellEventArgs)
                                                     If e.RowIndex >= 0 Then DisplaySelectedFile(e.RowIndex)
                                                 End Sub
            AddHandler Load, Sub() BindDataToGrid()
        End Sub

        ''' <summary>Loads the attachments of the requisition, or of the PO when a PO number other than zeros is given,
        ''' into AttachmentData.Attachment_DataSet, table "Table1" (gDocType, gDescription, gFileName, gContent).</summary>
        Public Sub GetAttachmentData(mode As FormMode, docNo As String, poNo As String, diNo As String, year As String)
            Dim table As New DataTable("Table1")
            For Each c In {"gDocType", "gDescription", "gFileName", "gContent"}
                table.Columns.Add(c)
            Next
            Dim isPO As Boolean = Trim(poNo).Trim("0"c) <> ""
            Dim path As String = "/attachments/" & If(isPO, "PO", "REQ") & "/" & String.Join("/", {diNo, year, If(isPO, poNo, docNo)}.Select(Function(s) Uri.EscapeDataString(Trim(s))))
            Try
                For Each a In GetSvc(Of List(Of Attachment))(path)
                    table.Rows.Add(a.DocType, a.Description, a.FileName, a.Content)
                Next
            Catch ex As Exception
                Text = "Attachments - could not be read: " & ex.Message
            End Try
            AttachmentData.Attachment_DataSet = New DataSet
            AttachmentData.Attachment_DataSet.Tables.Add(table)
        End Sub

        Public Sub BindDataToGrid()
            grdFiles.Rows.Clear()
            If AttachmentData.Attachment_DataSet Is Nothing Then Exit Sub
            For Each r As DataRow In AttachmentData.Attachment_DataSet.Tables("Table1").Rows
                grdFiles.Rows.Add(r("gDocType"), r("gDescription"), r("gFileName"))
            Next
        End Sub

        ''' <summary>Writes attachment number index (zero based, in "Table1") to the temp folder and shows it.</summary>
        Public Sub DisplaySelectedFile(index As Integer)
            Dim r As DataRow = AttachmentData.Attachment_DataSet.Tables("Table1").Rows(index)
            Dim folder As String = GUI.Controls.GuiFiles.LocalFolder(TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\")
            Dim name As String = IO.Path.GetFileName(r("gFileName").ToString())
            If name = "" Then name = "attachment" & index
            Dim fileName As String = IO.Path.Combine(folder, name)
            Dim bytes() As Byte = Convert.FromBase64String(r("gContent").ToString())
            File.WriteAllBytes(fileName, bytes)
            Dim preview As New TELTANORInstaPrint With {.FileSaveLocation = folder}
            If Array.IndexOf(bytes, CByte(0)) < 0 Then
                For Each line In System.Text.Encoding.UTF8.GetString(bytes).Split({vbCrLf, vbLf}, StringSplitOptions.None)
                    preview.AddLine(line, 0)
                Next
            Else
                preview.AddLine("The attachment is not text; it was written to " & fileName, 0)
            End If
            preview.ShowInstaPrint(True)
        End Sub
    End Class
End Namespace
