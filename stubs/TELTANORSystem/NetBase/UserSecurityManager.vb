' Replaces part of the maker's in-house framework, which cannot be had: the user's security records.
Imports Newtonsoft.Json.Linq

Namespace TELTANORSystem.TELTANORNetBase
    ''' <summary>Security records retrieved by QSSXDSProxy.SecurityRetrieveForModule; a record not retrieved grants nothing.</summary>
    Public Class UserSecurityManager
        Friend Shared ReadOnly Records As New Dictionary(Of String, JObject)

        Friend Shared Function Record(name As String) As JObject
            If Records.ContainsKey(name) Then Return Records(name)
            Return Nothing
        End Function

        Private Shared Function Field(Of T)(recordName As String, fieldName As String) As T
            Dim rec = Record(recordName)
            If rec Is Nothing OrElse rec(fieldName) Is Nothing Then Return Nothing
            Return rec(fieldName).ToObject(Of T)()
        End Function

        Private Shared Function Mode(recordName As String) As Note_Mode
            Dim value = Field(Of String)(recordName, "NoteMode")
            If value Is Nothing Then Return Note_Mode.ViewOnly
            Return CType([Enum].Parse(GetType(Note_Mode), value), Note_Mode)
        End Function

        ''' <summary>The user's global security flag ("U" update, "R" read only), blank when not retrieved.</summary>
        Public Shared ReadOnly Property GlobalSecurityFlag As String
            Get
                Return If(Field(Of String)("GLOBAL", "GlobalSecurityFlag"), "")
            End Get
        End Property

        Public Enum Note_Mode
            ViewOnly
            Update
        End Enum

        Public Structure USERSEC_GUIPURCH
            Public QueueManagementEnabled As Boolean
            Public RemoteEntryUser As Boolean
            Public GivePOAssingWarning As Boolean

            Public Sub Initialize()
                QueueManagementEnabled = Field(Of Boolean)("GUIPURCH", "QueueManagementEnabled")
                RemoteEntryUser = Field(Of Boolean)("GUIPURCH", "RemoteEntryUser")
                GivePOAssingWarning = Field(Of Boolean)("GUIPURCH", "GivePOAssingWarning")
            End Sub
        End Structure

        Public Structure USERSEC_RQRQMG
            Public CommentsControlFlag As String
            Public MustChangeOnRefer As Boolean

            Public Sub Initialize()
                CommentsControlFlag = If(Field(Of String)("RQRQMG", "CommentsControlFlag"), "")
                MustChangeOnRefer = Field(Of Boolean)("RQRQMG", "MustChangeOnRefer")
            End Sub
        End Structure

        Public Structure USERSEC_GLNOTERQ
            Public NoteMode As Note_Mode

            Public Sub Initialize()
                NoteMode = Mode("GLNOTERQ")
            End Sub
        End Structure

        Public Structure USERSEC_GLNOTEPO
            Public NoteMode As Note_Mode

            Public Sub Initialize()
                NoteMode = Mode("GLNOTEPO")
            End Sub
        End Structure

        Public Structure USERSEC_GLNOTEPM
            Public NoteMode As Note_Mode

            Public Sub Initialize()
                NoteMode = Mode("GLNOTEPM")
            End Sub
        End Structure

        Public Structure USERSEC_PXSITE
            Public Enabled As Boolean

            Public Sub Initialize()
                Enabled = Field(Of Boolean)("PXSITE", "Enabled")
            End Sub
        End Structure

        Public Structure USERSEC_PXENCM
            Public Enabled As Boolean

            Public Sub Initialize()
                Enabled = Field(Of Boolean)("PXENCM", "Enabled")
            End Sub
        End Structure

        Public Structure USERSEC_PXENCD
            Public Enabled As Boolean

            Public Sub Initialize()
                Enabled = Field(Of Boolean)("PXENCD", "Enabled")
            End Sub
        End Structure

        Public Structure USERSEC_ATTACH
            Public HR As Boolean

            Public Sub Initialize()
                HR = Field(Of Boolean)("ATTACH", "HR")
            End Sub
        End Structure

        ''' <summary>HR workflow queue management, read straight from the retrieved record.</summary>
        Public Class USERSEC_HRWFQM
            Public Shared ReadOnly Property DefaultTab As Integer
                Get
                    Return Field(Of Integer)("HRWFQM", "DefaultTab")
                End Get
            End Property

            Public Shared Function CanAccessREQS() As Boolean
                Return Field(Of Boolean)("HRWFQM", "AccessREQS")
            End Function

            Public Shared Function CanAccessHRWF() As Boolean
                Return Field(Of Boolean)("HRWFQM", "AccessHRWF")
            End Function
        End Class

        ''' <summary>PO quick view layout; a value the record does not hold throws, so the caller keeps its default.</summary>
        Public Class USERSEC_POQVLO
            Private Shared Function Size(name As String) As Integer
                Return Record("POQVLO")(name).ToObject(Of Integer)()
            End Function

            Public Shared ReadOnly Property BaseFontSizeInPx As Integer
                Get
                    Return Size("BaseFontSizeInPx")
                End Get
            End Property
            Public Shared ReadOnly Property TitleFontPct As Integer
                Get
                    Return Size("TitleFontPct")
                End Get
            End Property
            Public Shared ReadOnly Property HeaderFontPct As Integer
                Get
                    Return Size("HeaderFontPct")
                End Get
            End Property
            Public Shared ReadOnly Property Section1FontPct As Integer
                Get
                    Return Size("Section1FontPct")
                End Get
            End Property
            Public Shared ReadOnly Property Section2FontPct As Integer
                Get
                    Return Size("Section2FontPct")
                End Get
            End Property
            Public Shared ReadOnly Property Section3FontPct As Integer
                Get
                    Return Size("Section3FontPct")
                End Get
            End Property
            Public Shared ReadOnly Property V1V2FontPct As Integer
                Get
                    Return Size("V1V2FontPct")
                End Get
            End Property
        End Class
    End Class
End Namespace
