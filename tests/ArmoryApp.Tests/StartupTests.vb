Public Class StartupTests
    <Fact>
    Public Sub MainFormLoadsTheHandheldFilesAndStartsTheLog()
        Dim dir As String = NewHandheld(LoadData:=False)
        Try
            Using f As New frmMain
                Assert.NotNull(f.Icon)
                f.Show()
                Assert.Equal(3, GLOBALS.AllAssets.Count)
                Assert.Single(GLOBALS.AllEmployees)
                Assert.Equal(2, GLOBALS.AllQualDEFS.Count)
                Assert.Equal(New String() {"North Gate", "South Gate"}, GLOBALS.AllLocations)
                ' The locations file is closed once read, so it can be written again.
                File.AppendAllText(dir & "AllLocations.txt", "East Gate" & vbLf)
                Assert.Equal("ver: 1.0.0.0", f.lblVersion.Text)
                Dim LogFile As String = Assert.Single(Directory.GetFiles(dir, "LOG*"))
                Assert.Contains(": ALWAYS: Starting NORVOVIK Armory Handheld applicaton version: 1.0.0.0", File.ReadAllText(LogFile))
            End Using
        Finally
            Logger.AppLogger.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub LoadersReadTheElementsOfEachRecord()
        Dim dir As String = NewHandheld()
        Dim Rifle As AssetRecord = GLOBALS.AllAssets(0)
        Assert.Equal(101, Rifle.AssetID)
        Assert.Equal(RifleTag, Rifle.TagID)
        Assert.Equal("Rifle", Rifle.Type)
        Assert.Equal("R-5521", Rifle.SerialNumber)
        Assert.Equal(#11/1/2026#, Rifle.MonthlyInspection)
        Assert.Equal(#10/1/2026#, Rifle.QuarterlyInspection)
        Assert.Equal(#7/1/2026#, Rifle.SemiAnnualInspection)
        Assert.Equal("O", Rifle.Disposition)
        Assert.Equal("North Gate", Rifle.CheckedOutLocation)

        Dim Officer As EmployeeRecord = GLOBALS.AllEmployees(0)
        Assert.Equal("7", Officer.EmployeeId)
        Assert.Equal("Dana Smith", Officer.FullName)
        Assert.Equal(BadgeTag, Officer.TagID)
        Dim Qual As UserQualification = Assert.Single(Officer.Qualifications)
        Assert.Equal(1, Qual.QualID)
        Assert.Equal("Handgun", Qual.QualDescription)
        Assert.Equal(#3/1/2026#, Qual.DateQualified)
        Assert.Equal(#3/1/2027#, Qual.ExpirationDate)

        Assert.Equal(2, GLOBALS.AllQualDEFS(1).QualID)
        Assert.Equal("Rifle", GLOBALS.AllQualDEFS(1).Description)

        ' An XML declaration before the data root is passed over.
        For Each Name As String In {"AllAssets.XML", "AllEmployees.XML", "AllQualifications.XML"}
            File.WriteAllText(dir & Name, "<?xml version=""1.0""?>" & File.ReadAllText(dir & Name))
        Next
        Assert.Equal(3, GLOBALS.LoadAllAssets().Count)
        Assert.Single(GLOBALS.LoadAllEmployees())
        Assert.Equal(2, GLOBALS.LoadAllQualDefs().Count)
    End Sub

    <Fact>
    Public Sub LoadersWithMissingOrBrokenFiles()
        Dim dir As String = NewHandheld()
        Dim Locations As List(Of String) = GLOBALS.AllLocations
        File.Delete(dir & "AllEmployees.XML")
        File.Delete(dir & "AllQualifications.XML")
        File.Delete(dir & "AllLocations.txt")
        ' The Finally's list stands in for the Return Nothing.
        Assert.Empty(GLOBALS.LoadAllEmployees())
        Assert.Empty(GLOBALS.LoadAllQualDefs())
        GLOBALS.LoadAllLocations()
        Assert.Same(Locations, GLOBALS.AllLocations)

        ' A child that is not an element ends the asset list there.
        File.WriteAllText(dir & "AllAssets.XML", "<Assets>" & AssetXml(101, RifleTag, "Rifle", "R-5521", "North Gate") &
            "<!-- retired -->" & AssetXml(102, HandgunTag, "Handgun", "H-0042", "South Gate") & "</Assets>")
        Assert.Equal(101, Assert.Single(GLOBALS.LoadAllAssets()).AssetID)
    End Sub
End Class
