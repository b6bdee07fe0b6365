Imports System.Reflection
Imports MideNor
Imports Newtonsoft.Json.Linq
Imports TELTANORSystem.TELTANORNetBase

''' <summary>Master-file records and their security read from fixed-width strings.</summary>
Public Class MasterfileTests

    ''' <summary>A master-file record: type, security ID, description, version, then the three categories.</summary>
    Private Function Record(type As String, cats As String) As CMasterfile
        Dim m As New CMasterfile
        ' Categories start at character 58 (1 + 4 + 50 + 2 = 57 characters come before them) and
        ' are four characters each, so "AB  CD  " fills Cat1 and Cat2 only.
        m.CreateMasterFileDataFromString(type & "SEC1" & Space(50) & "01" & cats)
        Return m
    End Function

    ''' <summary>A security string with positions 89-91 (fiscal year), 98 (global flag) and 99 (edit in HRM2) set.</summary>
    Private Function Security(fy As String, globalFlag As String, edit As String) As String
        ' Eighty-eight blanks put fy at 89-91 and six more reach 97, so fy must be three
        ' characters long, as every InlineData value is.
        Return Space(88) & fy & Space(6) & globalFlag & edit & " "
    End Function

    <Fact>
    Public Sub CategoriesOneAndTwoGetUnderscoresButThreeAndBlanksDoNot()
        ' Trailing blanks of a non-blank first or second category become underscores. The expected
        ' key joins all three categories with Cat3's trailing blanks dropped: "AB__" & "    " &
        ' "X".
        Dim m = Record("G", "AB  " & "    " & "X   ")
        Assert.Equal("AB__", m.Cat1)
        Assert.Equal("    ", m.Cat2)
        Assert.Equal("X   ", m.Cat3)
        Assert.Equal("AB__    X", m.Key)
    End Sub

    <Fact>
    Public Sub GRecordsWithTheSameCategoriesShareAKeyOthersGetAUniqueOne()
        Assert.Equal(Record("G", "AB  CD  ").Key, Record("G", "AB  CD  ").Key)
        ' Identical M strings still give different keys, so the key holds more than the
        ' categories.
        Dim first = Record("M", "AB  CD  ").Key, second = Record("M", "AB  CD  ").Key
        Assert.StartsWith("AB__CD__", first)
        Assert.StartsWith("AB__CD__", second)
        Assert.NotEqual(first, second)
    End Sub

    <Theory>
    <InlineData("  7", True)>
    <InlineData("000", False)>
    <InlineData("ABC", False)>
    Public Sub HasFYOnlyForANumberAboveZero(fy As String, expected As Boolean)
        Dim m As New CMasterfile
        m.AddSecurityFromString(Security(fy, "R", " "))
        ' "  7" counts as 7 despite its leading blanks, while zero and non-numeric text give
        ' False.
        Assert.Equal(expected, m.HasFY)
    End Sub

    <Fact>
    Public Sub EditInHRM2SetByYOrEAndNeverCleared()
        Dim m As New CMasterfile
        m.AddSecurityFromString(Security("000", "R", "N"))
        Assert.False(m.EditInHRM2)
        ' One object takes several strings in turn. A later "Y" turns the flag on, and below, a
        ' later "N" leaves a flag set by "E" on.
        m.AddSecurityFromString(Security("000", "R", "Y"))
        Assert.True(m.EditInHRM2)
        Dim e As New CMasterfile
        e.AddSecurityFromString(Security("000", "R", "E"))
        e.AddSecurityFromString(Security("000", "R", "N"))
        Assert.True(e.EditInHRM2)
    End Sub

    ''' <summary>GlobalWriteAccess is the user's GLOBAL security record holding "U"; the test puts that record in place.</summary>
    <Theory>
    <InlineData("U", "W", "W")>
    <InlineData("R", "W", "R")>
    <InlineData("R", " ", "R")>
    <InlineData("R", "X", "X")>
    Public Sub GlobalFlagLoweredToRWithoutWriteAccess(userFlag As String, recordFlag As String, expected As String)
        ' Records is private and static, hence the reflection and GetValue(Nothing).
        Dim records = CType(GetType(UserSecurityManager).GetField("Records", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Dictionary(Of String, JObject))
        Dim saved As JObject = Nothing
        ' had lets Finally restore the saved entry or remove the test's own, which leaves the
        ' dictionary as it was before.
        Dim had = records.TryGetValue("GLOBAL", saved)
        records("GLOBAL") = New JObject(New JProperty("GlobalSecurityFlag", userFlag))
        Try
            Dim m As New CMasterfile
            m.AddSecurityFromString(Security("000", recordFlag, " "))
            ' Without "U", a "W" or a blank is expected to become "R", while an "X" stays as it
            ' is.
            Assert.Equal(expected, m.GlobalSecurityFlag)
        Finally
            If had Then records("GLOBAL") = saved Else records.Remove("GLOBAL")
        End Try
    End Sub

End Class
