' Replaces part of the maker's in-house framework, which cannot be had: the framework's print preview. The lines
' (or, for a document with an HTML version, that HTML saved to an .html file in FileSaveLocation) are shown in a
' preview window; there is no printer here.
Namespace TELTANORSystem
    Public Class TELTANORInstaPrint
        Private ReadOnly _lines As New List(Of String)

        ''' <summary>Folder for the files the preview writes (callers end it with "\temp\").</summary>
        Public Property FileSaveLocation As String
        ''' <summary>HTML version of the document, kept until it is set again.</summary>
        Public Property HTMLText As String

        Public Sub ClearText()
            _lines.Clear()
        End Sub

        Public Sub AddLine(text As String, n As Integer)
            _lines.Add(text)
        End Sub

        ''' <summary>Opens the preview window. True shows the plain lines; False first writes the HTML version to an
        ''' .html file when there is one and names it in the caption.</summary>
        Public Sub ShowInstaPrint(flag As Boolean)
            Dim caption As String = "Print Preview"
            Dim text As String = String.Join(vbLf, _lines).Replace(vbCr, "").Replace(vbLf, vbCrLf)
            If Not flag AndAlso Not String.IsNullOrWhiteSpace(HTMLText) Then
                Dim fileName As String = GUI.Controls.GuiFiles.NewFileName(FileSaveLocation, "InstaPrint", ".html")
                File.WriteAllText(fileName, HTMLText)
                caption &= " - " & fileName
                If _lines.Count = 0 Then text = HTMLText.Replace(vbCr, "").Replace(vbLf, vbCrLf)
            End If
            Using frm As New Form With {.Name = "frmInstaPrint", .Text = caption, .Width = 760, .Height = 600, .StartPosition = FormStartPosition.CenterParent}
                Dim box As New TextBox With {.Name = "txtInstaPrint", .Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both,
                                             .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .Text = text}
                frm.Controls.Add(box)
                AddHandler frm.Shown, Sub() box.Select(0, 0)
                frm.ShowDialog()
            End Using
        End Sub
    End Class
End Namespace
