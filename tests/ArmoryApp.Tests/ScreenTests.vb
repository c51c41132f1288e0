Imports System.Xml
Imports System.Xml.Serialization

Public Class ScreenTests
    <Fact>
    Public Sub BadgeScreenShowsTheEmployeeForAKnownBadge()
        NewHandheld()
        Using f As New frmReadBadge
            f.Show()
            PutTag(BadgeTag)
            Assert.True(PumpUntil(Function() f.lblStatus.Text = "Badge Aquired"))
            Assert.Equal("Dana Smith", f.lblOfficerName.Text)
            Assert.Equal("7", f.lblEmployeeID.Text)
            Assert.True(f.btnNewQualification.Visible)

            f.btnClear.PerformClick()
            Assert.False(f.btnNewQualification.Visible)
            PutTag("E0040100FFFFFFFF")
            Assert.True(PumpUntil(Function() f.lblStatus.Text = "Unknown Tag"))
            Assert.Equal("", f.lblOfficerName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AssetScreenShowsTheAssetAndDoneAppendsItsInspections()
        Dim dir As String = NewHandheld()
        File.WriteAllText(dir & "AssetUpdates.XML", "<?xml version=""1.0""?><AssetUpdates><Asset><AssetID>55</AssetID></Asset></AssetUpdates>")
        Using f As New frmReadAsset
            f.Show()
            PutTag(RifleTag)
            Assert.True(PumpUntil(Function() f.lblSerialNumber.Text = "R-5521"))
            Assert.Equal("Rifle", f.lblAssetType.Text)
            Assert.Equal(#11/1/2026#, f.dtpMonthlyDate.Value)
            Assert.Equal(#10/1/2026#, f.dtpQuarterlyDate.Value)
            ' The "Today" link on the monthly picker's row sets that picker alone.
            Dim Link As LinkLabel = f.Controls.OfType(Of LinkLabel)().Single(Function(l) l.Top = f.dtpMonthlyDate.Top)
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Link, {EventArgs.Empty})
            Assert.Equal(Today, f.dtpMonthlyDate.Value.Date)
            Assert.Equal(#10/1/2026#, f.dtpQuarterlyDate.Value)
            f.dtpSemiAnnualDate.Value = #12/1/2026#
            f.btnExit.PerformClick()
        End Using
        ' Clear Screen lets the shown asset go: Done then saves no dates over it.
        Using f As New frmReadAsset
            f.Show()
            Assert.True(PumpUntil(Function() f.lblSerialNumber.Text = "R-5521"))
            PutTag(Nothing)
            f.btnClear.PerformClick()
            f.btnExit.PerformClick()
        End Using
        Assert.Equal(Today, GLOBALS.AllAssets(0).MonthlyInspection)
        Dim Updates As New XmlDocument
        Updates.Load(dir & "AssetUpdates.XML")
        Dim Assets As XmlNodeList = Updates.SelectNodes("/AssetUpdates/Asset")
        Assert.Equal(3, Assets.Count)
        Assert.NotEqual("101", Assets(2)("AssetID").InnerText)
        Assert.Equal("55", Assets(0)("AssetID").InnerText)
        Assert.Equal("101", Assets(1)("AssetID").InnerText)
        Assert.Equal(Today.ToShortDateString, Assets(1)("MonthlyInspection").InnerText)
        Assert.Equal(#10/1/2026#.ToShortDateString, Assets(1)("QuarterlyInspection").InnerText)
        Assert.Equal(#12/1/2026#.ToShortDateString, Assets(1)("SemiannualInspection").InnerText)
    End Sub

    <Fact>
    Public Sub InventorySavesTheScannedAssetsOfTheLocation()
        Dim dir As String = NewHandheld()
        Using f As New frmInventory
            f.Show()
            f.cboLocation.SelectedIndex = 0
            Assert.Equal(2, f.lvInventory.Items.Count)
            PutTag(RifleTag)
            Assert.True(PumpUntil(Function() f.lvInventory.Items(0).BackColor = Color.GreenYellow))
            PutTag(HandgunTag)
            Assert.True(PumpUntil(Function() f.lvInventory.Items.Count = 3))
            Assert.Equal(Color.Tomato, f.lvInventory.Items(2).BackColor)
            f.btnSave.PerformClick()
        End Using
        Dim Saved As String = Assert.Single(Directory.GetFiles(dir, "Inv_North Gate_*.XML"))
        Using Reader As New StreamReader(Saved)
            Dim Assets = CType(New XmlSerializer(GetType(List(Of AssetRecord))).Deserialize(Reader), List(Of AssetRecord))
            Assert.Equal(New Integer() {101, 102}, Assets.Select(Function(a) a.AssetID))
        End Using
    End Sub

    <Fact>
    Public Sub InventoryWithNothingScannedWritesNoFile()
        Dim dir As String = NewHandheld()
        Using f As New frmInventory
            f.Show()
            f.cboLocation.SelectedIndex = 1
            f.btnSave.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
        Assert.Empty(Directory.GetFiles(dir, "Inv_*"))
    End Sub

    <Fact>
    Public Sub NewQualificationFromTheBadgeScreenIsSaved()
        Dim dir As String = NewHandheld()
        File.WriteAllText(dir & "NewUserQuals.XML", "<?xml version=""1.0""?><Qualifications><UserQual><QualID>1</QualID></UserQual></Qualifications>")
        ' Fills in and saves the dialog once it is open.
        Dim Filler As New Timer With {.Interval = 50}
        AddHandler Filler.Tick, Sub()
                                    For Each Dialog As frmEditUserQual In Application.OpenForms.OfType(Of frmEditUserQual)().ToList()
                                        Dialog.cboQualification.SelectedIndex = 1
                                        Dialog.cboSerialNumber.Text = "R-5521"
                                        Dialog.dtpQualDate.Value = #3/2/2026#
                                        Dialog.btnSave.PerformClick()
                                    Next
                                End Sub
        Using f As New frmReadBadge
            f.Show()
            PutTag(BadgeTag)
            Assert.True(PumpUntil(Function() f.btnNewQualification.Visible))
            Filler.Start()
            f.btnNewQualification.PerformClick()
            f.btnNewQualification.PerformClick()
            Filler.Dispose()
        End Using
        Dim Quals As New XmlDocument
        Quals.Load(dir & "NewUserQuals.XML")
        Dim Saved As XmlNodeList = Quals.SelectNodes("/Qualifications/UserQual")
        Assert.Equal(3, Saved.Count)
        For Each Qual As XmlNode In Saved.Cast(Of XmlNode)().Skip(1)
            Assert.Equal("2", Qual("QualID").InnerText)
            Assert.Equal("7", Qual("EmployeeID").InnerText)
            Assert.Equal(#3/2/2026#.ToShortDateString, Qual("QualDate").InnerText)
            Assert.Equal(#3/2/2027#.ToShortDateString, Qual("ExpirationDate").InnerText)
            Assert.Equal("R-5521", Qual("SerialNumber").InnerText)
        Next
    End Sub

    <Fact>
    Public Sub EditQualificationPreselectsTheExistingOne()
        NewHandheld()
        Dim Existing As New UserQualification(2, "Rifle") With {
            .SerialNumber = "H-0042", .DateQualified = #3/2/2026#, .ExpirationDate = #9/2/2026#}
        Using f As New frmEditUserQual(Existing, 7)
            f.Show()
            Assert.Equal("Rifle", f.cboQualification.SelectedItem.ToString)
            Assert.Equal("H-0042", f.cboSerialNumber.Text)
            Assert.Equal(#3/2/2026#, f.dtpQualDate.Value)
            Assert.Equal(#9/2/2026#, f.dtpExpirationDAte.Value)
        End Using
    End Sub
End Class
