' Replaces part of the maker's in-house framework, which cannot be had: file helpers of the framework's grid, printer and preview.
Namespace TELTANORSystem.GUI.Controls
    Friend Module GuiFiles
        ''' <summary>The callers write folders with backslashes; this turns them into paths of the running system and creates the folder.</summary>
        Function LocalFolder(folder As String) As String
            If folder Is Nothing OrElse folder.Trim = "" Then folder = TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
            folder = folder.Replace("\"c, Path.DirectorySeparatorChar)
            Directory.CreateDirectory(folder)
            Return folder
        End Function

        ''' <summary>A file name in the folder that does not exist yet, e.g. grdQueueResults_20260115_103000_1.csv.</summary>
        Function NewFileName(folder As String, baseName As String, extension As String) As String
            Dim stamp As String = Path.Combine(LocalFolder(folder), baseName & "_" & Now.ToString("yyyyMMdd_HHmmss") & "_")
            Dim n As Integer = 1
            While File.Exists(stamp & n & extension)
                n += 1
            End While
            Return stamp & n & extension
        End Function
    End Module
End Namespace
