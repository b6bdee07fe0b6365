' Replaces part of the maker's in-house framework, which cannot be had: the framework's enumerations and server structures.
Namespace TELTANORSystem.ConstantsAndStructures
    Public Class TELTANOREnumerations
        Public Enum DATA_FORM_MODE
            NO_RECORD
            Browse_Mode
            ViewMode
            A_ModeAdd
            A_ModeView
            A_ModeUpdate
            QRY_MODE
            DAPF_POSITION_MODE
        End Enum

        Public Enum TELTANORStatusStripMode
            ApplyAll
            TELTANORModule
            EntryMode
        End Enum

        Public Enum TELTANORTextSpec
            qtxsStandard
            Normal
            qtxsWholeNumbers
            UpperWithSymbols
        End Enum

        Public Enum TELTANORCaptionlabelPosition
            LeftOfControlLeftEdgeHorizCenteredVertically
            CenterLeft
        End Enum
    End Class

    Public Class TELTANORDataStructures
        ''' <summary>Which server program a request goes to.</summary>
        Public Class ServerTaskInfo
            Public System As String, Program As String, Section As String

            Public Sub New(system As String, program As String, section As String)
                Me.System = system : Me.Program = program : Me.Section = section
            End Sub
        End Class

        ''' <summary>One request: command, option, two parameters and the fixed-width data.</summary>
        Public Class ServerCommandInfo
            Public Task As ServerTaskInfo, Cmd As String, [Option] As String, P4 As String, P5 As String, Data As String

            Public Sub New(task As ServerTaskInfo, cmd As String, [option] As String, p4 As String, p5 As String, data As String)
                Me.Task = task : Me.Cmd = cmd : Me.Option = [option] : Me.P4 = p4 : Me.P5 = p5 : Me.Data = data
            End Sub
        End Class
    End Class
End Namespace
