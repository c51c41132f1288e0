' Reads and writes text on an ISO 15693 RFID tag through NordetorFunctions, and defines the record
' classes for employees, assets, qualifications and weapon scores. Each tag method first calls
' SetReader to select a tag, then ReadTagID, and reads or writes data blocks only when the tag
' present has the requested ID. WriteTagText splits UTF-8 text into 4-byte blocks and ends it with
' an all-zero block. GetTagString reads blocks from the same start block until it meets that zero
' block, then decodes them. The records are built from DataRows, XML nodes, a delimited tag string
' or the shared GLOBALS.AllAssets list.
Imports System.Xml

Public Class MiscClasses
    ''' <summary>
    ''' Class label passed as the first argument of every log message in the tag methods.
    ''' </summary>
    Private Shared Name As String = "MiscClasses"
    ''' <summary>
    ''' Returns the ID of the tag now in the field, or "" when selection fails, the read fails or
    ''' anything throws. The two handlers log under different labels, so the log shows which reader
    ''' step failed.
    ''' </summary>
    Public Shared Function GetTagID() As String
        Dim retcode As Integer = Nothing
        Dim tagData As New Text.StringBuilder(200)
        Dim eTagType As NordetorFunctions.RFID_TAGTYPE = NordetorFunctions.RFID_TAGTYPE.TAGTYPE_01_ISO15693
        Try
            ' SetReader with the select-tag flag must succeed before ReadTagID is called. If it
            ' returns False, control falls to the Return "" after the If.
            If NordetorFunctions.SetReader(NordetorFunctions.RFID_FLAG.FLAG_00_SELECT_TAG, eTagType, retcode) Then
                Try
                    If NordetorFunctions.ReadTagID(tagData, tagData.Capacity, eTagType, retcode) Then
                        Return NordetorFunctions.ConvertToString(tagData)
                    End If
                Catch ex As Exception
                    Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "GetTagID-ReadTagID", ex.ToString)
                    Return ""
                End Try
            End If
            Return ""
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "GetTagID-SetReader", ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Reads the text stored on tag TagIDIn and returns it, or "" when a different tag is present.
    ''' It returns Nothing when the reader cannot select or read a tag, when one block fails more
    ''' than 50 times in a row, or on an exception. The start block depends on the ID prefix and
    ''' matches the one WriteTagText writes to.
    ''' </summary>
    Shared Function GetTagString(ByVal TagIDIn As String, ByVal EndBlock As Integer) As String
        Dim TagID As String, retCode As Integer = Nothing
        Dim tagData As New Text.StringBuilder(200)
        Dim eTagType As NordetorFunctions.RFID_TAGTYPE = NordetorFunctions.RFID_TAGTYPE.TAGTYPE_01_ISO15693
        Dim tmparr As Byte()
        Dim preferences As String = ""
        Dim utf8noBOM As New System.Text.UTF8Encoding()
        Dim Counter As Integer = Nothing
        Dim FailedReadCount As Integer = 0
        Dim StartBlock As Integer
        Dim BlockCount As Integer
        ' Holds one 4-byte block from ReadTagDataB, and is cleared on each pass of the loop.
        Dim BlocksRead As Byte() = New Byte() {0, 0, 0, 0}
        ' Gives 257 bytes, room for 64 blocks. Copying a 65th block at Counter * 4 throws, and the
        ' Catch turns that into Nothing.
        ReDim tmparr(256)

        If NordetorFunctions.SetReader(NordetorFunctions.RFID_FLAG.FLAG_00_SELECT_TAG, eTagType, retCode) Then
            Try
                If NordetorFunctions.ReadTagID(tagData, tagData.Capacity, eTagType, retCode) Then
                    TagID = NordetorFunctions.ConvertToString(tagData)
                    ' A different tag gives "" rather than Nothing, so callers can tell "wrong
                    ' tag" apart from "reader failure".
                    If TagID <> TagIDIn Then Return ""

                    MakeHighBeep()

                    ' Reads one block per call. Only the "E005" prefix moves the start to block 3;
                    ' other tags start at block 0, the Integer default.
                    BlockCount = 1
                    If TagID.StartsWith("E005") Then
                        StartBlock = 3
                    End If
                    ' EndBlock is the block number to stop before. For an "E005" tag with
                    ' EndBlock = 10, blocks 3 to 9 are read, seven at most.
                    While StartBlock < EndBlock
                        ' ReDim without Preserve makes a fresh all-zero array, so no bytes carry
                        ' over from the previous block.
                        ReDim BlocksRead(3)
                        If Not NordetorFunctions.ReadTagDataB(TagID, eTagType, StartBlock, BlockCount, BlocksRead, 4, retCode) Then
                            FailedReadCount += 1
                            ' A failure retries the same block, because StartBlock is not
                            ' advanced. The 51st failure in a row returns Nothing, and a
                            ' successful read resets the count.
                            If FailedReadCount > 50 Then Return Nothing
                            Continue While
                        End If
                        Array.Copy(BlocksRead, 0, tmparr, Counter * 4, 4)
                        StartBlock += 1
                        Counter += 1
                        FailedReadCount = 0
                        'Note: we stop reading Preference information from tag when we encounter a block whose 4 bytes are all "null"
                        If BlocksRead(0) = 0 And BlocksRead(1) = 0 And BlocksRead(2) = 0 And BlocksRead(3) = 0 Then
                            Exit While
                        End If
                    End While
                    MakeLowBeep()
                    ' Decodes the whole 257-byte buffer, not only the Counter * 4 bytes read.
                    ' Bytes after the text therefore come back as U+0000 characters at the end of
                    ' the string.
                    preferences = utf8noBOM.GetString(tmparr, 0, tmparr.Length)
                    Return preferences
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "GetTagString", ex.ToString)
                MsgBox("ReadTagInfo error:  " & ex.Message)
                Return Nothing
            End Try
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Waits until tag TagID is present, then writes TagText to it as UTF-8 in 4-byte blocks. It
    ''' returns True only when every block write succeeds. Failing to find the tag, or any
    ''' exception, returns False; the exception path falls through to the Boolean default.
    ''' </summary>
    Shared Function WriteTagText(ByVal TagText As String, ByVal TagID As String) As Boolean
        Dim CurrentTagID As String, retCode As Integer = Nothing
        Dim tagData As New Text.StringBuilder(200)
        Dim eTagType As NordetorFunctions.RFID_TAGTYPE = NordetorFunctions.RFID_TAGTYPE.TAGTYPE_01_ISO15693
        Dim y As Integer = 0
        Dim TagFound As Boolean
        Dim Failed As Boolean = False
        Dim utf8noBOM As New System.Text.UTF8Encoding()
        Try
            Dim TagTextArray As Char() = TagText.ToCharArray
            Dim TagTextByteArray As Byte() = utf8noBOM.GetBytes(TagText)
            ' The character check only shows a message box. The text is still written.
            For Each c As Char In TagTextArray
                If Asc(c) < 0 Then
                    MsgBox("Invalid Character " & Asc(c).ToString)
                End If
                If Asc(c) > 255 Then
                    MsgBox("Invalid Character " & Asc(c).ToString)
                End If

            Next
            ' Each attempt that finds no tag, another tag or no reader counts toward the limit.
            ' The limit is passed after 101 counted failures, about 25 seconds of 250 ms waits.
            While Not TagFound
                ' The 250 ms wait also comes before the first attempt.
                System.Threading.Thread.Sleep(250)
                If y > 100 Then
                    MsgBox("Expected tag has not been found after 100 attempts.  Giving up now")
                    Exit While
                End If
                If NordetorFunctions.SetReader(NordetorFunctions.RFID_FLAG.FLAG_00_SELECT_TAG, eTagType, retCode) Then
                    ' AndAlso keeps ConvertToString from running when ReadTagID fails. A tag read
                    ' with another ID counts as a failed attempt, just like a reader error.
                    If NordetorFunctions.ReadTagID(tagData, tagData.Capacity, eTagType, retCode) AndAlso NordetorFunctions.ConvertToString(tagData) = TagID Then
                        TagFound = True
                    Else
                        y += 1
                    End If
                Else
                    y += 1
                End If
            End While
            If TagFound Then
                ' Equals TagID here, because the loop ends only on a match.
                CurrentTagID = NordetorFunctions.ConvertToString(tagData)
                Dim CurrentBlock As Integer
                ' Uses the same "E005" start-block rule as GetTagString, so text written here is
                ' read back from the same place.
                If CurrentTagID.StartsWith("E005") Then
                    CurrentBlock = 3
                Else
                    CurrentBlock = 0
                End If
                ' Empty text writes nothing, not even the zero block. Failed stays False, so the
                ' result is True.
                If TagTextByteArray.Length > 0 Then
                    Dim tmpstring As String = ""
                    Try
                        ' Pads with zero bytes to a whole number of 4-byte blocks, then adds an
                        ' all-zero block, where GetTagString stops reading. For example, 10 bytes of
                        ' UTF-8 become 16, which is written as 4 blocks.
                        While TagTextByteArray.Length Mod 4 <> 0
                            ReDim Preserve TagTextByteArray(TagTextByteArray.Length)
                            If TagTextByteArray.Length > 1000 Then Exit While
                        End While
                        ' Growing the upper bound to Length + 3 adds four zero bytes, which form
                        ' the terminating block.
                        ReDim Preserve TagTextByteArray(TagTextByteArray.Length + 3)
                        ' One pass per block: z runs 0 to (Length - 1) \ 4, so 16 bytes give z =
                        ' 0, 1, 2, 3.
                        For z As Integer = 0 To (TagTextByteArray.Length - 1) \ 4
                            Dim tmpArray(3) As Byte
                            Try
                                Array.Copy(TagTextByteArray, z * 4, tmpArray, 0, 4)
                            Catch ex As ArgumentOutOfRangeException
                                Exit For
                            End Try
                            tmpstring &= utf8noBOM.GetString(tmpArray, 0, tmpArray.Length)
                            ' CurrentBlock starts at the same offset GetTagString reads from. It
                            ' advances after every write, so each 4-byte chunk keeps its own block
                            ' even after a failed write.
                            If Not NordetorFunctions.WriteTagDataB(CurrentTagID, NordetorFunctions.RFID_TAGTYPE.TAGTYPE_01_ISO15693, CurrentBlock, tmpArray, tmpArray.Length, retCode) Then
                                ' A failed write does not stop the loop. The remaining blocks are
                                ' still written, and the result becomes False.
                                Failed = True
                            End If
                            CurrentBlock += 1
                        Next
                    Catch ex As System.Exception
                        ' Rethrown to the outer handler, which logs it and shows a message box.
                        Throw ex
                    End Try
                End If
            Else
                ' Reached only after the wait loop gives up. The message shows the retCode from
                ' the last reader call.
                y += 1
                MsgBox("ReadTagID failed: ErrorCode=" & retCode, MsgBoxStyle.OkOnly, "ReadTagID")
                Failed = True
            End If
            If Failed Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Logger.AppLogger.LogMsg(Logger.LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "WriteTagText", ex.ToString)
            MsgBox(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Scores for one officer on one task. The constructor makes one zero-valued Score per stage of
    ''' the chosen task, and ScoreTotal sums their values.
    ''' </summary>
    Public Class WeaponScoring
        Public Officer As EmployeeRecord
        Public TaskNumber As TaskNumberEnum
        Public Weapon As WeaponEnum
        Public Scores As List(Of Score)
        Public TimeStamp As Date
        Public KilledAFriendly As Boolean = False

        ''' <summary>
        ''' Every TaskNumberEnum value has a case. The stage descriptions are fixed labels, in
        ''' firing order. Any exception is rethrown as a plain Exception that keeps only the
        ''' message.
        ''' </summary>
        Sub New(ByVal TaskID As TaskNumberEnum)
            Try
                TaskNumber = TaskID
                Scores = New List(Of Score)
                Select Case TaskID
                    Case TaskNumberEnum.Task25_27_HG
                        Scores.Add(New Score("3 Yards"))
                        Scores.Add(New Score("7 Yards"))
                        Scores.Add(New Score("15 Yards"))
                        Scores.Add(New Score("25 Yards"))
                    Case TaskNumberEnum.Task25_27_AimPoint
                        Scores.Add(New Score("25 Yards"))
                        Scores.Add(New Score("100 Yards"))
                    Case TaskNumberEnum.Task25_27_ACOG
                        Scores.Add(New Score("100 Yards"))
                    Case TaskNumberEnum.Task31AB
                        Scores.Add(New Score("Rifle 185 Yds"))
                        Scores.Add(New Score("Rifle 120 Yds"))
                        Scores.Add(New Score("Rifle 100 Yds"))
                        Scores.Add(New Score("Rifle 50 Yds"))
                        Scores.Add(New Score("Rifle 30 Yds -T"))
                        Scores.Add(New Score("Rifle 30 Yds -RM"))
                        Scores.Add(New Score("Rifle 30 Yds -HPH"))
                        Scores.Add(New Score("Rifle 30 Yds -Mov."))

                        Scores.Add(New Score("Handgun 12 Yds -R"))
                        Scores.Add(New Score("Handgun 12 Yds -L"))
                        Scores.Add(New Score("Handgun 12 Yds -RM"))
                        Scores.Add(New Score("Handgun 3 Yds"))
                    Case TaskNumberEnum.Task31C
                        ' Starts the list again with a new empty one. Task31C then gets the same
                        ' twelve stages as Task31AB.
                        Scores = New List(Of Score)
                        Scores.Add(New Score("Rifle 185 Yds"))
                        Scores.Add(New Score("Rifle 120 Yds"))
                        Scores.Add(New Score("Rifle 100 Yds"))
                        Scores.Add(New Score("Rifle 50 Yds"))
                        Scores.Add(New Score("Rifle 30 Yds -T"))
                        Scores.Add(New Score("Rifle 30 Yds -RM"))
                        Scores.Add(New Score("Rifle 30 Yds -HPH"))
                        Scores.Add(New Score("Rifle 30 Yds -Mov."))

                        Scores.Add(New Score("Handgun 12 Yds -R"))
                        Scores.Add(New Score("Handgun 12 Yds -L"))
                        Scores.Add(New Score("Handgun 12 Yds -RM"))
                        Scores.Add(New Score("Handgun 3 Yds"))
                    Case TaskNumberEnum.Task33_HG
                        Scores.Add(New Score("7 Yards"))
                        Scores.Add(New Score("15 Yards"))
                    Case TaskNumberEnum.Task33_AimPoint
                        Scores.Add(New Score("50 Yards"))
                    Case TaskNumberEnum.Task33_ACOG
                        Scores.Add(New Score("100 Yards"))
                End Select
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Sub

        Public Enum TaskNumberEnum
            'Task 25 & 27 both include firing the hand gun and then the rifle.  The number of shots he fires with the hg, then changes to the rifle
            'is tracked in the handgun scores for the first one or two shots and in the rifle scores for up to 4 shots
            Task25_27_HG
            Task25_27_AimPoint
            Task25_27_ACOG
            'Task 31 is the individual tactical proficiency test.  It tests both weapons on different ranges as well as tests a handgun
            'while moving to the rear.
            Task31AB
            Task31C
            Task33_HG
            Task33_AimPoint
            Task33_ACOG
        End Enum

        Public Enum WeaponEnum
            HandGun
            RifleAimPoint
            RifleACOG
        End Enum
        ''' <summary>
        ''' Computed from Scores on each read, so it is 0 for an empty list or for stages that have
        ''' not been scored. It does not read or update _ScoreTotal.
        ''' </summary>
        Public ReadOnly Property ScoreTotal As Integer
            Get
                Dim I As Integer = 0
                For Each SC As Score In Scores
                    I += SC.Value
                Next
                Return I
            End Get
        End Property
        Private _ScoreTotal As Integer
        Private _ScorePercentage As Double
    End Class
    ''' <summary>
    ''' One stage result. Value stays 0 until it is set, so an unscored stage adds nothing to
    ''' WeaponScoring.ScoreTotal.
    ''' </summary>
    Public Class Score
        Public Description As String
        Public Value As Integer
        Public Percentage As Double
        Public WEaponUsed As AssetRecord
        Sub New(ByVal Descr As String)
            Description = Descr
        End Sub
    End Class
    ''' <summary>
    ''' An asset, usually a weapon, with its tag, its check-in and check-out state and its
    ''' inspection dates. Inspection and check dates use 01/01/1900 to mean "no date" when loaded
    ''' from a DataRow.
    ''' </summary>
    Public Class AssetRecord
        Public Type As String = ""
        Public Description As String = ""
        Public SerialNumber As String = ""
        Public Disposition As String = ""
        Public TagID As String = ""
        Public AssetID As Integer
        Public DateCheckedIn As Date
        Public DateCHeckedOut As Date
        Public CurrentUserID As Integer
        Public CurrentUser As EmployeeRecord
        Public LastUser As EmployeeRecord
        Public MonthlyInspection As Date
        Public QuarterlyInspection As Date
        Public SemiAnnualInspection As Date
        Public Misc As String = ""
        Public CheckedOutFor As String = ""
        Public CheckedOutLocation As String = ""
        Public Shift As String = ""
        Public Qualifications As List(Of AssetQualification)
        ''' <summary>
        ''' Creates empty CurrentUser and LastUser records, so callers can set their fields without
        ''' a null check.
        ''' </summary>
        Sub New()
            CurrentUser = New EmployeeRecord
            LastUser = New EmployeeRecord
        End Sub

        ''' <summary>
        ''' Fills the fields through SetValuesByDataRow. It throws when that returns False, for
        ''' example when _ID is empty or a column is missing.
        ''' </summary>
        Sub New(ByVal DR As System.Data.DataRow)
            If Not SetValuesByDataRow(DR) Then Throw New Exception("Error creating new asset record:  Unknown Error")
        End Sub
        ''' <summary>
        ''' Copies some fields from each GLOBALS.AllAssets entry with this TagID. If several entries
        ''' match, the last one wins; if none match, every field keeps its default. CurrentUser and
        ''' LastUser stay Nothing here.
        ''' </summary>
        Sub New(ByVal TagID As String)
            Try
                For Each a As AssetRecord In GLOBALS.AllAssets
                    If a.TagID = TagID Then
                        Me.TagID = TagID
                        AssetID = a.AssetID
                        Description = a.Description
                        Disposition = a.Disposition
                        SemiAnnualInspection = a.SemiAnnualInspection
                        Qualifications = a.Qualifications
                        SerialNumber = a.SerialNumber
                        QuarterlyInspection = a.QuarterlyInspection
                        Type = a.Type
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Child element names are compared in upper case, so "AssetID" and "ASSETID" both match.
        ''' The text goes through VB implicit conversion to Integer or Date. The first conversion
        ''' that throws ends the loop silently, and the later child nodes are not read.
        ''' </summary>
        Sub New(ByVal xNode As System.Xml.XmlNode)
            Dim cNode As System.Xml.XmlNode = Nothing
            Try
                For Each cNode In xNode.ChildNodes
                    Select Case cNode.Name.ToUpper
                        Case Is = "ASSETID"
                            AssetID = cNode.InnerText
                        Case Is = "TAGID"
                            TagID = cNode.InnerText
                        Case Is = "ASSETTYPE"
                            Type = cNode.InnerText
                        Case Is = "SERIALNUMBER"
                            SerialNumber = cNode.InnerText
                        Case Is = "MONTHLYINSPECTION"
                            MonthlyInspection = cNode.InnerText
                        Case Is = "QUARTERLYINSPECTION"
                            QuarterlyInspection = cNode.InnerText
                        Case Is = "SEMIANNUALLINSPECTION"
                            SemiAnnualInspection = cNode.InnerText
                        Case Is = "CURRENTUSERID"
                            CurrentUserID = cNode.InnerText
                        Case Is = "DISPOSITION"
                            Disposition = cNode.InnerText
                        Case Is = "CHECKEDOUTLOCATION"
                            CheckedOutLocation = cNode.InnerText
                        Case Is = "SHIFT"
                            Shift = cNode.InnerText
                    End Select
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Loads the fields from DR and returns False on any exception, including a missing column.
        ''' DBNull.ToString gives "", so null columns get the defaults below.
        ''' </summary>
        Private Function SetValuesByDataRow(ByVal DR As System.Data.DataRow) As Boolean
            Try
                ' An empty _ID throws into the Catch, so the method returns False.
                If DR.Item("_ID").ToString = "" Then Throw New Exception("Error getting Asset ID")
                AssetID = CType(DR.Item("_ID").ToString, Integer)
                If DR.Item("SerialNumber").ToString = "" Then
                    SerialNumber = "000000"
                Else
                    SerialNumber = DR.Item("SerialNumber").ToString
                End If
                If DR.Item("TagID").ToString = "" Then
                    TagID = ""
                Else
                    TagID = DR.Item("TagID").ToString
                End If
                If DR.Item("AssetType").ToString = "" Then
                    Type = "UnKnown"
                Else
                    Type = DR.Item("AssetType").ToString
                End If
                If DR.Item("Disposition").ToString = "" Then
                    Disposition = ""
                Else
                    Disposition = DR.Item("Disposition").ToString
                End If
                If DR.Item("DateIn").ToString = "" Then
                    ' The string becomes a Date by implicit conversion. 01/01/1900 gives the same
                    ' date in month/day and day/month order.
                    DateCheckedIn = "01/01/1900"
                Else
                    DateCheckedIn = CType(DR.Item("DateIn").ToString, Date)
                End If

                If DR.Item("CurrentUserID").ToString = "" Then
                    CurrentUserID = 0
                Else
                    ' Assigns the raw column value, which is converted implicitly to Integer.
                    CurrentUserID = DR.Item("CurrentUserID")
                End If

                If DR.Item("DateOut").ToString = "" Then
                    DateCHeckedOut = "01/01/1900"
                Else
                    DateCHeckedOut = CType(DR.Item("DateOut").ToString, Date)
                End If

                If DR.Item("QuarterlyInspection").ToString = "" Then
                    QuarterlyInspection = "01/01/1900"
                Else
                    QuarterlyInspection = DR.Item("QuarterlyInspection").ToString
                End If

                If DR.Item("MonthlyInspection").ToString = "" Then
                    MonthlyInspection = "01/01/1900"
                Else
                    MonthlyInspection = DR.Item("MonthlyInspection").ToString
                End If

                If DR.Item("SemiAnnuallInspection").ToString = "" Then
                    SemiAnnualInspection = "01/01/1900"
                Else
                    SemiAnnualInspection = DR.Item("SemiAnnuallInspection").ToString
                End If

                ' For the last three text fields an empty column leaves the field at its ""
                ' initializer.
                If DR.Item("Misc").ToString <> "" Then
                    Misc = DR.Item("Misc").ToString
                End If

                If DR.Item("CheckedOutFor").ToString <> "" Then
                    CheckedOutFor = DR.Item("CheckedOutfor").ToString
                End If

                If DR.Item("CheckedOutLocation").ToString <> "" Then
                    CheckedOutLocation = DR.Item("CheckedOutLocation").ToString
                End If

                ' Both users become fresh empty records. Qualifications is not set here and stays
                ' Nothing.
                CurrentUser = New EmployeeRecord
                LastUser = New EmployeeRecord

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
    End Class
    ''' <summary>
    ''' A person identified by employee ID and tag. It can be built from fields, a Chr(3)-delimited
    ''' tag string, an XML node or a DataRow.
    ''' </summary>
    Public Class EmployeeRecord
        Public EmployeeId As String
        Public LastName As String
        Public FirstName As String
        ''' <summary>
        ''' In VB, Nothing compares equal to "". So unless both FirstName and LastName have text,
        ''' the getter returns the stored _Fullname, which the setter sets. XML and tag-string
        ''' records set FullName only, so they rely on this.
        ''' </summary>
        Public Property FullName As String
            Get

                If FirstName <> "" And LastName <> "" Then
                    Return FirstName & " " & LastName
                End If
                Return _Fullname
            End Get
            Set(value As String)
                _Fullname = value
            End Set
        End Property
        Private _Fullname As String
        Public TagID As String
        Public DB_ID As Integer
        Public HandGunSerialNumber As String
        Public Qualifications As List(Of UserQualification)

        Public Sub New()
            Qualifications = New List(Of UserQualification)
        End Sub

        Public Sub New(ByVal EmployeeId As String, ByVal LastName As String, ByVal FirstName As String, ByVal TagID As String, ByVal HandGunSN As String, ByVal EmpID As String)
            Me.LastName = LastName
            Me.FirstName = FirstName
            Me.TagID = TagID
            Me.HandGunSerialNumber = HandGunSN
            Me.EmployeeId = EmpID
            Qualifications = New List(Of UserQualification)
        End Sub
        ''' <summary>
        ''' Parses a Chr(3)-separated string: full name, employee ID, DB_ID, then qualifications.
        ''' For example, "N" &amp; Chr(3) &amp; "E1" &amp; Chr(3) &amp; "42" gives FullName "N",
        ''' EmployeeId "E1" and DB_ID 42. Split returns only as many pieces as there are, so an
        ''' index past the end throws. The empty Catch then ends parsing and keeps the fields set so
        ''' far.
        ''' </summary>
        Public Sub New(ByVal TagData As String)
            Dim TagDataArray(4) As String
            Dim QualsArray(20) As String
            Dim tmpQual As UserQualification = Nothing
            Try
                Qualifications = New List(Of UserQualification)
                TagDataArray = TagData.Split(Chr(3))

                If TagDataArray(0) IsNot Nothing Then FullName = TagDataArray(0)
                If TagDataArray(1) IsNot Nothing Then EmployeeId = TagDataArray(1)
                If TagDataArray(2) IsNot Nothing Then DB_ID = CType(TagDataArray(2), Integer)
                If TagDataArray(3) IsNot Nothing Then
                    ' Qualifications are separated by "|". Each one is
                    ' "id,description,dateQualified,expires", and the ID and dates are converted
                    ' with CType.
                    QualsArray = TagDataArray(3).Split("|")
                    For I As Integer = 0 To 19
                        Dim tmpArr() As String
                        If QualsArray(I) IsNot Nothing Then
                            tmpArr = QualsArray(I).Split(",")
                            If tmpArr(0) IsNot Nothing Then
                                If tmpArr(1) IsNot Nothing Then
                                    ' Picks the (QualID, Description) overload, because the second
                                    ' argument is a String.
                                    tmpQual = New UserQualification(CType(tmpArr(0), Integer), tmpArr(1))
                                End If
                            End If
                            If tmpArr(2) IsNot Nothing Then tmpQual.DateQualified = CType(tmpArr(2), Date)
                            If tmpArr(3) IsNot Nothing Then tmpQual.ExpirationDate = CType(tmpArr(3), Date)
                        End If
                        Qualifications.Add(tmpQual)
                    Next
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Reads only EMPLOYEEID, FULLNAME, TAGID and QUALIFICATIONS, matched in upper case.
        ''' FullName goes through the setter, and the getter returns it because the name parts stay
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal eNode As System.Xml.XmlNode)
            Dim QualRecs As New List(Of UserQualification)
            Dim cNode As System.Xml.XmlNode
            Dim qNode As System.Xml.XmlNode
            Qualifications = New List(Of UserQualification)
            For Each cNode In eNode.ChildNodes
                Select Case cNode.Name.ToUpper
                    Case Is = "EMPLOYEEID"
                        EmployeeId = cNode.InnerText
                    Case Is = "FULLNAME"
                        FullName = cNode.InnerText
                    Case Is = "TAGID"
                        TagID = cNode.InnerText
                    Case Is = "QUALIFICATIONS"
                        For Each qNode In cNode.ChildNodes
                            QualRecs.Add(New UserQualification(qNode))
                        Next
                        ' Qualifications refers to QualRecs, so a second QUALIFICATIONS element
                        ' adds to the same list.
                        Qualifications = QualRecs
                End Select
            Next
        End Sub
        ''' <summary>
        ''' Any exception, such as a missing column, ends loading silently. Fields already read keep
        ''' their values.
        ''' </summary>
        Public Sub New(ByVal DR As System.Data.DataRow)
            Try
                Qualifications = New List(Of UserQualification)
                If DR.Item("FirstName") IsNot Nothing Then
                    FirstName = DR.Item("FirstName").ToString
                End If
                If DR.Item("LastName") IsNot Nothing Then
                    LastName = DR.Item("LastName").ToString
                End If
                If DR.Item("TagID").ToString IsNot Nothing Then
                    TagID = DR.Item("TagID").ToString
                End If
                ' DataRow.Item returns DBNull rather than Nothing for an existing column, so the
                ' Nothing checks always pass. A DBNull _ID is skipped, as it would fail the Integer
                ' conversion.
                If DR.Item("_ID") IsNot DBNull.Value Then
                    DB_ID = CType(DR.Item("_ID"), Integer)
                End If
                If DR.Item("HandGunSerialNumber") IsNot Nothing Then
                    HandGunSerialNumber = DR.Item("HandGunSerialNumber").ToString
                End If
                If DR.Item("EmployeeID") IsNot Nothing Then
                    EmployeeId = DR.Item("EmployeeID").ToString
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Gives "{ id, last, first }". String.Join shows Nothing entries as empty text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return "{ " & String.Join(", ", Items) & " }"
        End Function
        Public ReadOnly Property Items() As String()
            Get
                Return New String() {EmployeeId, LastName, FirstName}
            End Get
        End Property
    End Class
    ''' <summary>
    ''' One qualification held by a user, with its dates. ToString returns the description only.
    ''' </summary>
    Public Class UserQualification
        Public QualID As Integer
        Public UserID As Integer
        Public DateQualified As Date
        Public ExpirationDate As Date
        Public SerialNumber As String
        Public QualDescription As String
        Public Overrides Function ToString() As String
            Return QualDescription
        End Function
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Argument order is (UserID, QualID). A call with two Integers picks this overload, and
        ''' one with a String second argument picks the next.
        ''' </summary>
        Public Sub New(ByVal UserID As Integer, ByVal QualID As Integer)
            Me.UserID = UserID
            Me.QualID = QualID
        End Sub

        Public Sub New(ByVal QualID As Integer, ByVal Description As String)
            QualDescription = Description
            Me.QualID = QualID
        End Sub

        ''' <summary>
        ''' Reads QUALID, DESCRIPTION, EXPIRES and DATEQUALIFIED, and converts their text
        ''' implicitly. The first failed conversion ends the loop silently.
        ''' </summary>
        Public Sub New(ByVal qNode As System.Xml.XmlNode)
            Dim c As System.Xml.XmlNode
            Try
                For Each c In qNode.ChildNodes
                    Select Case c.Name.ToUpper
                        Case Is = "QUALID"
                            QualID = c.InnerText
                        Case Is = "DESCRIPTION"
                            QualDescription = c.InnerText
                        Case Is = "EXPIRES"
                            ExpirationDate = c.InnerText
                        Case Is = "DATEQUALIFIED"
                            DateQualified = c.InnerText
                    End Select
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' QualID and the date strings are converted implicitly. Any exception leaves the remaining
        ''' fields unset, without a message.
        ''' </summary>
        Public Sub New(ByVal oDR As System.Data.DataRow)
            Try
                QualID = oDR.Item("QualID").ToString
                SerialNumber = oDR("SerialNumber").ToString
                ' A null date column (DBNull) gets the "no date" value 01/01/1900.
                If oDR("DateQualified") IsNot DBNull.Value Then
                    DateQualified = oDR("DateQualified").ToString
                Else
                    DateQualified = "01/01/1900"
                End If
                If oDR("ExpirationDate") IsNot DBNull.Value Then
                    ExpirationDate = oDR("ExpirationDate").ToString
                Else
                    ExpirationDate = "01/01/1900"
                End If
                QualDescription = oDR("QualDescription").ToString
            Catch ex As Exception
            End Try
        End Sub

    End Class
    ''' <summary>
    ''' Links an asset to a qualification ID. QualID is kept as a String.
    ''' </summary>
    Public Class AssetQualification
        Public AssetID As Integer
        Public QualID As String

        Public Sub New()

        End Sub

        Public Sub New(ByVal oDR As System.Data.DataRow)


            ' Has no Try, so a missing column or a failed Integer conversion goes to the caller.
            AssetID = oDR("AssetID")
            QualID = oDR("QualID").ToString


        End Sub


        ''' <summary>
        ''' The Integer qualid becomes a String through implicit conversion. For example, 7 is
        ''' stored as "7".
        ''' </summary>
        Public Sub New(ByVal AssetID As Integer, ByVal qualid As Integer)

            Me.AssetID = AssetID
            Me.QualID = qualid

        End Sub

    End Class

    ''' <summary>
    ''' A qualification type, with its ID, description and level. ToString returns Description.
    ''' </summary>
    Public Class QualificationDefinition


        Public QualLevel As String
        Public Description As String
        Public QualID As Integer
        Public Overrides Function ToString() As String
            Return Description
        End Function

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The XML form sets only QualID and Description. QualLevel stays Nothing.
        ''' </summary>
        Public Sub New(ByVal xNode As System.Xml.XmlNode)
            Dim cNode As System.Xml.XmlNode

            For Each cNode In xNode.ChildNodes
                Select Case cNode.Name.ToUpper
                    Case Is = "QUALID"
                        QualID = cNode.InnerText
                    Case Is = "QUALDESCRIPTION"
                        Description = cNode.InnerText
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Has no Try, so a missing column or an _ID that will not convert goes to the caller.
        ''' </summary>
        Public Sub New(ByVal oDR As System.Data.DataRow)
            QualID = oDR("QualID")
            Description = oDR("QualDescription").ToString
            QualLevel = oDR("QualLevel").ToString

        End Sub

    End Class

End Class
