Imports System.Threading

' The tests share the program's module state (GLOBALS, AppLogger) and its forms: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A handheld folder of the test's own, with the reader stand-in's field beside the data, and a
''' pump that lets the forms' timers run.
''' </summary>
Friend Module TestSupport
    Public Const BadgeTag As String = "E0040100BADGE007"
    Public Const RifleTag As String = "E0040100A1B2C3D4"
    Public Const HandgunTag As String = "E0040100A1B2C3D5"
    Public Const SpareRifleTag As String = "E0040100A1B2C3D6"

    Public Function AssetXml(ByVal ID As Integer, ByVal TagID As String, ByVal Type As String, ByVal Serial As String, ByVal Location As String) As String
        Return "<Asset><AssetID>" & ID & "</AssetID><TagID>" & TagID & "</TagID><AssetType>" & Type &
            "</AssetType><SerialNumber>" & Serial & "</SerialNumber><MonthlyInspection>2026-11-01</MonthlyInspection>" &
            "<QuarterlyInspection>2026-10-01</QuarterlyInspection><SemiAnnuallInspection>2026-07-01</SemiAnnuallInspection>" &
            "<Disposition>O</Disposition><CheckedOutLocation>" & Location & "</CheckedOutLocation><Shift>" & ID & "</Shift></Asset>"
    End Function

    ''' <summary>
    ''' Writes the data files into a new folder, points GLOBALS.HandHeldDirectory and the reader
    ''' there (no tag in range), and loads the files as start-up does unless told not to.
    ''' </summary>
    Public Function NewHandheld(Optional ByVal LoadData As Boolean = True) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "armory-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(dir)
        File.WriteAllText(dir & "AllAssets.XML", "<Assets>" &
            AssetXml(101, RifleTag, "Rifle", "R-5521", "North Gate") &
            AssetXml(102, HandgunTag, "Handgun", "H-0042", "South Gate") &
            AssetXml(103, SpareRifleTag, "Rifle", "R-7788", "North Gate") & "</Assets>")
        File.WriteAllText(dir & "AllEmployees.XML", "<Employees><Employee><EmployeeID>7</EmployeeID>" &
            "<FullName>Dana Smith</FullName><TagID>" & BadgeTag & "</TagID><Qualifications><Qualification>" &
            "<QualID>1</QualID><Description>Handgun</Description><DateQualified>2026-03-01</DateQualified>" &
            "<Expires>2027-03-01</Expires></Qualification></Qualifications></Employee></Employees>")
        File.WriteAllText(dir & "AllQualifications.XML", "<Qualifications>" &
            "<Qualification><QualID>1</QualID><QualDescription>Handgun</QualDescription></Qualification>" &
            "<Qualification><QualID>2</QualID><QualDescription>Rifle</QualDescription></Qualification></Qualifications>")
        File.WriteAllText(dir & "AllLocations.txt", "North Gate" & vbLf & "South Gate" & vbLf)
        GLOBALS.HandHeldDirectory = dir
        Environment.SetEnvironmentVariable("RFID_FIELD", dir & "field.txt")
        If LoadData Then
            GLOBALS.AllAssets = GLOBALS.LoadAllAssets()
            GLOBALS.AllQualDEFS = GLOBALS.LoadAllQualDefs()
            GLOBALS.AllEmployees = GLOBALS.LoadAllEmployees()
            GLOBALS.LoadAllLocations()
        End If
        Return dir
    End Function

    ''' <summary>Puts the tag in the reader's field; Nothing takes it away.</summary>
    Public Sub PutTag(ByVal TagID As String)
        File.WriteAllText(Environment.GetEnvironmentVariable("RFID_FIELD"), If(TagID, "") & vbLf)
    End Sub

    ''' <summary>Runs the message loop until Condition holds or five seconds pass.</summary>
    Public Function PumpUntil(ByVal Condition As Func(Of Boolean)) As Boolean
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(5)
        While DateTime.Now < Deadline
            Application.DoEvents()
            If Condition() Then Return True
            Thread.Sleep(20)
        End While
        Return False
    End Function
End Module
