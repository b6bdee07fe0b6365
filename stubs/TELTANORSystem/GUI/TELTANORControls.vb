' Replaces part of the maker's in-house framework, which cannot be had: the framework's button, label and text box
' controls and the grid text column whose editor filters input like the text box.
Imports System.Drawing.Drawing2D
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls
    Public Class TELTANORCommandButton
        Inherits Button
        Public Property DisabledImage As Image
        Public Property DisabledImageFileName As String
        Public Property EnabledImage As Image
        Public Property EnabledImageFileName As String
        Public Property HighlightColor As Color
        Public Property HighlightOnMouseHover As Boolean
        Public Property HighlightPattern As DashStyle
        Public Property HighlightRectOffset As Integer
        Public Property HighlightWidth As Single
    End Class

    Public Class TELTANORLabel
        Inherits Label
        Public Property BorderColor As Color
        Public Property BorderDashStyle As DashStyle
        Public Property BorderWidth As Single
        Public Property OnFocusForeColor As Color
        Public Property WillDrawBorder As Boolean
    End Class

    Public Class TELTANORTextBox
        Inherits TextBox
        Public Property ContentSpec As TELTANORTextSpec
        Public Property AllowNegativeNumbers As Boolean
        Public Property AssociateLabel As Label
        Public Property AssociateLabelAutoSize As Boolean
        Public Property AssociateLabelHighlightOnFocus As Boolean
        Public Property AssociateLabelPadding As Integer
        Public Property AssociateLabelPosition As TELTANORCaptionlabelPosition
        Public Property AssociateLabelText As String
        Public Property BackColorOnFocus As Color
        Public Property BackColorOnUnEditable As Color
        Public Property ChangeBackColorOnFocus As Boolean
        Public Property EnforceLowerCase As Boolean
        Public Property EnforceNormalCase As Boolean
        Public Property EnforceUpperCase As Boolean
        Public Property HasAssociateLabel As Boolean
        Public Property MoneyPrecision As Integer
        Public Property StripTabsAndNewlinesFromClipboardText As Boolean
        Public Property StripTabsFromClipboardText As Boolean

        Public Property Editable As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            TextSpecFilter.Apply(ContentSpec, AllowNegativeNumbers, e)
            MyBase.OnKeyPress(e)
        End Sub

        ''' <summary>Lines end with CR LF, as callers that count lines expect (Mono's text box ends them with LF alone).</summary>
        Public Overrides Property Text As String
            Get
                Dim s As String = MyBase.Text
                Return If(Multiline, s.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), s)
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property
    End Class

    ''' <summary>A grid text column whose cells edit in a TELTANORTextBoxEditingControl.</summary>
    Public Class TELTANORTextBoxColumn
        Inherits DataGridViewTextBoxColumn
        Public Sub New()
            CellTemplate = New TELTANORTextBoxCell
        End Sub
    End Class

    Friend Class TELTANORTextBoxCell
        Inherits DataGridViewTextBoxCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(TELTANORTextBoxEditingControl)
            End Get
        End Property

        ' Mono's text box cell puts an editor of its own in place of the one made from EditType, so there this cell
        ' sets up its editor itself.
        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, style As DataGridViewCellStyle)
            Dim editor = TryCast(DataGridView.EditingControl, TELTANORTextBoxEditingControl)
            If Type.GetType("Mono.Runtime") Is Nothing OrElse editor Is Nothing Then
                MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, style)
            Else
                editor.BorderStyle = BorderStyle.None
                editor.MaxLength = MaxInputLength
                editor.Text = If(initialFormattedValue, "").ToString()
            End If
        End Sub
    End Class

    Public Class TELTANORTextBoxEditingControl
        Inherits DataGridViewTextBoxEditingControl
        Public Property ContentSpec As TELTANORTextSpec
        Public Property AllowNegativeNumbers As Boolean

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            TextSpecFilter.Apply(ContentSpec, AllowNegativeNumbers, e)
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Friend Module TextSpecFilter
        ''' <summary>Whole numbers take digits only (and a leading minus when allowed); UpperWithSymbols turns letters to upper case.</summary>
        Sub Apply(spec As TELTANORTextSpec, allowNegative As Boolean, e As KeyPressEventArgs)
            If Char.IsControl(e.KeyChar) Then Return
            Select Case spec
                Case TELTANORTextSpec.qtxsWholeNumbers
                    e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse (allowNegative AndAlso e.KeyChar = "-"c))
                Case TELTANORTextSpec.UpperWithSymbols
                    e.KeyChar = Char.ToUpper(e.KeyChar)
            End Select
        End Sub
    End Module
End Namespace
