''' <summary>
''' Holds one master-file definition built from two fixed-column text records.
''' CreateMasterFileDataFromString reads the header columns and builds Key. AddSecurityFromString
''' reads the security columns into a separate set of properties, so the two calls may come in
''' either order. Each String property keeps what its setter stores (Cat1, Cat2 and
''' GlobalSecurityFlag rewrite it first) and returns it through GetFixedLengthString, with a width
''' equal to the column length the parse methods slice for it. Reads inside the class, such as
''' building Key, therefore see that returned form rather than the stored one.
''' </summary>
Public Class CMasterfile
    ''' <summary>
    ''' _Key has no initializer, so it stays Nothing until CreateMasterFileDataFromString assigns
    ''' it; every other String field starts empty.
    ''' </summary>
    Private _Key As String
    Private _RecordType As String = ""
    Private _Description As String = ""
    Private _Version As String = ""
    Private _Cat1 As String = ""
    Private _Cat2 As String = ""
    Private _Cat3 As String = ""
    Private _SecurityID As String = ""
    Private _RFUbyte100 As String = "" 'FUTURE USE. MUST ALWAYS BE EMPTY
    Private _DataSetName As String = ""
    Private _KeyLength As String = ""
    Private _KeyType As String = ""
    Private _MasterfileType As String = ""
    Private _Line As String = ""
    Private _AuditPos As String = ""
    Private _Name As String = ""
    Private _SecurityFlag As String = ""
    Private _GlobalSecurityFlag As String = ""
    Private _CodeType As String = ""
    Private _CodeBegin As Int16
    Private _CodeLength As Int16
    Private _FileComplexity As String = ""
    Private _EditInHRM2 As Boolean
    Private _HasAdditionalFields As Boolean
    Private _HasFY As Boolean

    Public Property RecordType() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_RecordType, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _RecordType = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Description, 50, " "c, True)
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property Version() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Version, 2, " "c, True)
        End Get
        Set(ByVal Value As String)
            _Version = Value
        End Set
    End Property
    Public Property Cat1() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Cat1, 4, " "c, True)
        End Get
        Set(ByVal Value As String)
            ' A blank or all-space value stores an empty string; anything else goes through
            ' AddUnderscores, so " AB " is stored as "AB__".
            If Trim(Value) <> "" Then _Cat1 = AddUnderscores(Value) Else _Cat1 = ""
        End Set
    End Property
    Public Property Cat2() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Cat2, 4, " "c, True)
        End Get
        Set(ByVal Value As String)
            If Trim(Value) <> "" Then _Cat2 = AddUnderscores(Value) Else _Cat2 = ""
        End Set
    End Property
    Public Property Cat3() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Cat3, 4, " "c, True)
        End Get
        Set(ByVal Value As String)
            ' Unlike Cat1 and Cat2, the value is kept as given with no trimming or underscore
            ' fill, so trailing blanks from the record survive until Key is trimmed.
            _Cat3 = Value
        End Set
    End Property
    Public Property SecurityID() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_SecurityID, 4, " "c, True)
        End Get
        Set(ByVal Value As String)
            _SecurityID = Value
        End Set
    End Property
    Public Property RFUbyte100() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_RFUbyte100, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _RFUbyte100 = Value
        End Set
    End Property
    Public Property DataSetName() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_DataSetName, 16, " "c, True)
        End Get
        Set(ByVal Value As String)
            _DataSetName = Value
        End Set
    End Property
    Public Property KeyLength() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_KeyLength, 2, " "c, True)
        End Get
        Set(ByVal Value As String)
            _KeyLength = Value
        End Set
    End Property
    Public Property KeyType() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_KeyType, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _KeyType = Value
        End Set
    End Property
    Public Property MasterfileType() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_MasterfileType, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _MasterfileType = Value
        End Set
    End Property
    Public Property Line() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Line, 2, " "c, True)
        End Get
        Set(ByVal Value As String)
            _Line = Value
        End Set
    End Property
    Public Property AuditPosition() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_AuditPos, 4, " "c, True)
        End Get
        Set(ByVal Value As String)
            _AuditPos = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_Name, 30, " "c, True)
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
    Public Property SecurityFlag() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_SecurityFlag, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _SecurityFlag = Value
        End Set
    End Property
    ''' <summary>
    ''' On set, a "W" in either case after trimming, or a blank value, becomes "R" when
    ''' GlobalWriteAccess is off; otherwise the value is kept exactly as passed, so " w" stays " w".
    ''' </summary>
    Public Property GlobalSecurityFlag() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_GlobalSecurityFlag, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            'Global Access Flag
            If Trim(Value).ToUpper = "W" OrElse Trim(Value) = "" Then
                If Not TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess Then Value = "R"
            End If
            _GlobalSecurityFlag = Value
        End Set
    End Property
    Public Property CodeType() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_CodeType, 2, " "c, True)
        End Get
        Set(ByVal Value As String)
            _CodeType = Value
        End Set
    End Property
    Public Property FileComplexity() As String
        Get
            Return TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(_FileComplexity, 1, " "c, True)
        End Get
        Set(ByVal Value As String)
            _FileComplexity = Value
        End Set
    End Property
    Public Property CodeBegin() As Int16
        Get
            Return _CodeBegin
        End Get
        Set(ByVal Value As Int16)
            _CodeBegin = Value
        End Set
    End Property
    Public Property CodeLength() As Int16
        Get
            Return _CodeLength
        End Get
        Set(ByVal Value As Int16)
            _CodeLength = Value
        End Set
    End Property
    Public Property HasFY() As Boolean
        Get
            Return _HasFY
        End Get
        Set(ByVal Value As Boolean)
            _HasFY = Value
        End Set
    End Property
    Public Property HasAdditionalFields() As Boolean
        Get
            Return _HasAdditionalFields
        End Get
        Set(ByVal Value As Boolean)
            _HasAdditionalFields = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return _Key
        End Get
        Set(ByVal Value As String)
            _Key = Value
        End Set
    End Property
    Public Property EditInHRM2() As Boolean
        Get
            Return _EditInHRM2
        End Get
        Set(ByVal value As Boolean)
            _EditInHRM2 = value
        End Set
    End Property
    ''' <summary>
    ''' Splits a header record by 1-based column: 1 record type, 2–5 security ID, 6–55 description,
    ''' 56–57 version, 58–69 the three categories. Mid returns an empty string when the start is
    ''' past the end, so a short record leaves later properties empty instead of failing.
    ''' </summary>
    Public Sub CreateMasterFileDataFromString(ByVal pstrdata As String)
        RecordType = Microsoft.VisualBasic.Left(pstrdata, 1)
        SecurityID = Mid(pstrdata, 2, 4)
        Description = Mid(pstrdata, 6, 50)
        Version = Mid(pstrdata, 56, 2)
        Cat1 = Mid(pstrdata, 58, 4)
        Cat2 = Mid(pstrdata, 62, 4)
        Cat3 = Mid(pstrdata, 66, 4)
        ' RecordType is read back through its getter; a "G" record keys on the categories alone,
        ' any other type has GetUniqueNumber appended.
        If RecordType = "G" Then
            ' For slices "AB  ", "CD  " and "X   ", Cat1 and Cat2 hold "AB__" and "CD__" while
            ' Cat3 keeps "X   ", whose trailing blanks Trim drops from the joined key.
            Key = Trim(Cat1 & Cat2 & Cat3)
        Else
            Key = Trim(Cat1 & Cat2 & Cat3) & GetUniqueNumber()
        End If
    End Sub
    ''' <summary>
    ''' Reads the security record by 1-based column: 2–17 data set name, 22–23 key length, 24 key
    ''' type, 25 masterfile type, 26–27 line, 29–32 audit position, 33–62 name, 63 security flag.
    ''' Columns 1, 18–21, 28, 69–88 and 94–95 are not read, and neither the categories nor Key
    ''' change.
    ''' </summary>
    Public Sub AddSecurityFromString(ByVal pstrSecurityData As String)
        DataSetName = Mid(pstrSecurityData, 2, 16)
        KeyLength = Mid(pstrSecurityData, 22, 2)
        KeyType = Mid(pstrSecurityData, 24, 1)
        MasterfileType = Mid(pstrSecurityData, 25, 1)
        Line = Mid(pstrSecurityData, 26, 2)
        AuditPosition = Mid(pstrSecurityData, 29, 4)
        Name = Mid(pstrSecurityData, 33, 30)
        SecurityFlag = Mid(pstrSecurityData, 63, 1)
        ' Val skips blanks and reads the leading number, giving 0 for an empty slice, so "  7" in
        ' columns 64–66 gives 7.
        CodeBegin = CShort(Microsoft.VisualBasic.Val(Mid(pstrSecurityData, 64, 3)))
        CodeLength = CShort(Microsoft.VisualBasic.Val(Mid(pstrSecurityData, 67, 2)))
        ' HasFY is True only when columns 89–91 hold a number above zero: "012" gives True, while
        ' "000" and blanks, which fail IsNumeric, give False.
        If IsNumeric(Trim(Mid(pstrSecurityData, 89, 3))) Then
            If CShort(Microsoft.VisualBasic.Val(Trim(Mid(pstrSecurityData, 89, 3)))) > 0 Then
                HasFY = True
            Else
                HasFY = False
            End If
        Else : HasFY = False
        End If
        CodeType = Mid(pstrSecurityData, 92, 2)
        FileComplexity = Mid(pstrSecurityData, 96, 1)
        HasAdditionalFields = Mid(pstrSecurityData, 97, 1) = "Y"
        ' Goes through the setter, so a "W" or blank here can be stored as "R".
        GlobalSecurityFlag = Mid(pstrSecurityData, 98, 1)
        ' Both "Y" and "E" in column 99 set True, but nothing here sets False, so a True from an
        ' earlier call stays.
        If Mid(pstrSecurityData, 99, 1) = "Y" Or Mid(pstrSecurityData, 99, 1) = "E" Then
            EditInHRM2 = True
        End If
        RFUbyte100 = Mid(pstrSecurityData, 100, 1)
    End Sub
    ''' <summary>
    ''' Trims, appends four underscores and keeps four characters, so "A" becomes "A___" and "ABCDE"
    ''' becomes "ABCD".
    ''' </summary>
    Private Function AddUnderscores(ByVal pstrString As String) As String
        AddUnderscores = Microsoft.VisualBasic.Left(Trim(pstrString) & "____", 4)
    End Function
End Class
