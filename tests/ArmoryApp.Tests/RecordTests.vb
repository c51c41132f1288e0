Imports System.Data

''' <summary>Records made from database rows, where a null column is DBNull.</summary>
Public Class RecordTests
    Private Function RowOf(ByVal Columns As String(), ByVal ParamArray Values As Object()) As DataRow
        Dim Table As New DataTable
        For Each Column As String In Columns
            Table.Columns.Add(Column)
        Next
        Return Table.Rows.Add(Values)
    End Function

    <Fact>
    Public Sub RecordsFromDataRowsReadTheirColumns()
        Dim Rifle As New AssetRecord(RowOf({"_ID", "SerialNumber", "TagID", "AssetType", "Disposition", "DateIn", "CurrentUserID", "DateOut",
            "QuarterlyInspection", "MonthlyInspection", "SemiAnnuallInspection", "Misc", "CheckedOutFor", "CheckedOutLocation"},
            101, "R-5521", RifleTag, "Rifle", "O", Nothing, 7, Nothing, "2026-10-01", "2026-11-01", "2026-07-01", Nothing, Nothing, "North Gate"))
        Assert.Equal(#11/1/2026#, Rifle.MonthlyInspection)
        Assert.Equal(#10/1/2026#, Rifle.QuarterlyInspection)
        Assert.Equal(#7/1/2026#, Rifle.SemiAnnualInspection)

        Dim Qual As New UserQualification(RowOf({"QualID", "SerialNumber", "DateQualified", "ExpirationDate", "QualDescription"},
            2, "R-5521", Nothing, "2027-03-02", "Rifle"))
        Assert.Equal(#1/1/1900#, Qual.DateQualified)
        Assert.Equal(#3/2/2027#, Qual.ExpirationDate)
        Assert.Equal("Rifle", Qual.QualDescription)

        Dim Officer As New EmployeeRecord(RowOf({"FirstName", "LastName", "TagID", "_ID", "HandGunSerialNumber", "EmployeeID"},
            "Dana", "Smith", BadgeTag, Nothing, "H-0042", "7"))
        Assert.Equal("7", Officer.EmployeeId)
        Assert.Equal("H-0042", Officer.HandGunSerialNumber)
    End Sub
End Class
