' Replaces part of the maker's in-house framework, which cannot be had: the framework's status strip of a form and
' its "print screen", which here writes the form as a PNG image (there is no printer).
Imports System.Drawing.Imaging
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase
    Public Class TELTANORStatusStripManager
        Private Const StripName As String = "ssTELTANORStatus"
        Private ReadOnly _form As Form

        Public ReadOnly Property MessagePanel As New ToolStripStatusLabel With {.Name = "tslMessage", .Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Public ReadOnly Property ProgressbarPanel As New ToolStripProgressBar With {.Name = "tspProgress", .Visible = False}
        Public ReadOnly Property DataAccessModePanel As New ToolStripStatusLabel With {.Name = "tslDataAccessMode"}

        Public Sub New(form As Form)
            _form = form
        End Sub

        ''' <summary>Docks a status strip at the bottom of the form: message, progress bar and data access mode.</summary>
        Public Sub SetUpStatusStrips(b1 As Boolean, b2 As Boolean, b3 As Boolean, b4 As Boolean, b5 As Boolean, b6 As Boolean, b7 As Boolean, b8 As Boolean, b9 As Boolean,
                                     mode As TELTANORStatusStripMode, formMode As DATA_FORM_MODE)
            _form.Controls.RemoveByKey(StripName)
            DataAccessModePanel.Text = formMode.ToString()
            ' A fixed height: Mono sizes an automatic strip by its items, and an empty message has none.
            Dim strip As New StatusStrip With {.Name = StripName, .Dock = DockStyle.Bottom, .AutoSize = False, .Height = 22}
            strip.Items.AddRange(New ToolStripItem() {MessagePanel, ProgressbarPanel, DataAccessModePanel})
            _form.Controls.Add(strip)
        End Sub

        Public Sub setStatusMessage(msg As String)
            MessagePanel.Text = msg
        End Sub

        Public Function getStatusMessage() As String
            Return MessagePanel.Text
        End Function

        Public Sub setProgress(value As Integer)
            ProgressbarPanel.Value = Math.Max(ProgressbarPanel.Minimum, Math.Min(ProgressbarPanel.Maximum, value))
        End Sub

        ''' <summary>Shows a message in the status strip a manager put on the form (nothing when it has none).</summary>
        Friend Shared Sub ShowOnForm(form As Form, msg As String)
            Dim found = If(form Is Nothing, Nothing, form.Controls.Find(StripName, False))
            If found IsNot Nothing AndAlso found.Length > 0 Then DirectCast(found(0), StatusStrip).Items(0).Text = msg
        End Sub
    End Class

    Public Class TELTANORFormPrinter
        ''' <summary>Writes an image of the form to TELTANORPathDataQCCUser\temp\ and names the file in the form's status.</summary>
        Public Shared Sub PrintForm(form As Form, b1 As Boolean, b2 As Boolean)
            Try
                Dim fileName As String = GUI.Controls.GuiFiles.NewFileName(TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\", form.Name, ".png")
                Using bmp As New Bitmap(form.ClientSize.Width, form.ClientSize.Height)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(form.BackColor)
                    End Using
                    DrawChildren(form, form, bmp, New Rectangle(Point.Empty, form.ClientSize))
                    bmp.Save(fileName, ImageFormat.Png)
                End Using
                TELTANORStatusStripManager.ShowOnForm(form, "Form image written to " & fileName)
            Catch ex As Exception
                TELTANORStatusStripManager.ShowOnForm(form, "The form image could not be written: " & ex.Message)
            End Try
        End Sub

        ' Each visible control is drawn at its place in the client area, back to front, cut to the part of it
        ' its parents show; Mono draws a control without its children, so they are drawn in turn.
        Private Shared Sub DrawChildren(form As Form, parent As Control, bmp As Bitmap, clip As Rectangle)
            For i As Integer = parent.Controls.Count - 1 To 0 Step -1
                Dim c As Control = parent.Controls(i)
                If Not c.Visible OrElse c.Width <= 0 OrElse c.Height <= 0 Then Continue For
                Dim place As New Rectangle(form.PointToClient(parent.PointToScreen(c.Location)), c.Size)
                Dim shown = Rectangle.Intersect(place, clip)
                If shown.IsEmpty Then Continue For
                Using part As New Bitmap(c.Width, c.Height), g As Graphics = Graphics.FromImage(bmp)
                    c.DrawToBitmap(part, New Rectangle(Point.Empty, c.Size))
                    g.SetClip(shown)
                    g.DrawImage(part, place)
                End Using
                DrawChildren(form, c, bmp, Rectangle.Intersect(shown, New Rectangle(form.PointToClient(c.PointToScreen(Point.Empty)), c.ClientSize)))
            Next
        End Sub
    End Class
End Namespace
