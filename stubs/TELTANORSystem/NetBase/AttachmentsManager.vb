' Replaces part of the maker's in-house framework, which cannot be had: the attachments of documents.
Imports Newtonsoft.Json.Linq
Imports TELTANORSystem.WCFServices.Wrappers.MarshallerObjects

Namespace TELTANORSystem.TELTANORNetBase
    Public Class AttachmentAccess
        Public HasAccess As Boolean
    End Class

    Public Class AttachmentsManager
        ''' <summary>Access from the ATTACH security record, whose fields are module codes ("HR").</summary>
        Public Shared Function GetAttachmentAccessForModule(moduleCode As String) As AttachmentAccess
            Dim rec = UserSecurityManager.Record("ATTACH")
            Return New AttachmentAccess With {.HasAccess = rec IsNot Nothing AndAlso rec.Value(Of Boolean)(moduleCode)}
        End Function

        Private Shared Function Fetch(docType As AttachmentDocType, district As String, year As String, docNo As String) As List(Of JObject)
            Return GetSvc(Of List(Of JObject))("/attachments/" & CInt(docType) & "/" & district & "/" & year & "/" & docNo)
        End Function

        ''' <summary>The attachment program cannot be had: this lists the document's attachments in a preview window.</summary>
        Public Shared Sub LaunchAttachmentTool(docType As AttachmentDocType, district As String, year As String, docNo As String)
            Dim preview As New TELTANORInstaPrint
            preview.ClearText()
            preview.AddLine("Attachments of document " & docNo & " (district " & district & ", year " & year & ")", 0)
            Dim list = Fetch(docType, district, year, docNo)
            For Each a In list
                preview.AddLine(CStr(a("DocType")) & " - " & CStr(a("Description")) & "  (" & CStr(a("FileName")) & ")", 0)
            Next
            If list.Count = 0 Then preview.AddLine("None.", 0)
            preview.ShowInstaPrint(True)
        End Sub

        ''' <summary>
        ''' An AttachmentLookupdata whose Attachment_DataSet table has columns gDocType and gDescription.
        ''' Declared As Object because one caller assigns it to a Microsoft.VisualBasic.Collection; that assignment
        ''' compiles but fails at run time (InvalidCastException), as no class can be a Collection.
        ''' </summary>
        Public Shared Function GetAttachmentsList(docType As AttachmentDocType, district As String, year As String, docNo As String) As Object
            Dim data As New AttachmentLookupdata
            Dim table = data.Attachment_DataSet.Tables.Add("Table1")
            table.Columns.Add("gDocType") : table.Columns.Add("gDescription")
            For Each a In Fetch(docType, district, year, docNo)
                table.Rows.Add(CStr(a("DocType")), CStr(a("Description")))
            Next
            Return data
        End Function

        ''' <summary>Writes attachment number index (zero based) to the temp folder and shows it in a preview window.</summary>
        Public Shared Sub DisplayAttachment(docType As AttachmentDocType, district As String, year As String, docNo As String, index As Integer)
            Dim a = Fetch(docType, district, year, docNo)(index)
            Dim bytes = Convert.FromBase64String(CStr(a("Content")))
            Dim folder = Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "temp")
            Directory.CreateDirectory(folder)
            File.WriteAllBytes(Path.Combine(folder, Path.GetFileName(CStr(a("FileName")))), bytes)
            Dim preview As New TELTANORInstaPrint
            preview.ClearText()
            preview.AddLine(Text.Encoding.UTF8.GetString(bytes), 0)
            preview.ShowInstaPrint(True)
        End Sub
    End Class
End Namespace
