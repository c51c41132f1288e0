Public Class ScoringTests
    <Fact>
    Public Sub EachTaskHasItsStagesAndTheTotalSumsThem()
        Dim Stages As New Dictionary(Of WeaponScoring.TaskNumberEnum, Integer) From {
            {WeaponScoring.TaskNumberEnum.Task25_27_HG, 4}, {WeaponScoring.TaskNumberEnum.Task25_27_AimPoint, 2},
            {WeaponScoring.TaskNumberEnum.Task25_27_ACOG, 1}, {WeaponScoring.TaskNumberEnum.Task31AB, 12},
            {WeaponScoring.TaskNumberEnum.Task31C, 12}, {WeaponScoring.TaskNumberEnum.Task33_HG, 2},
            {WeaponScoring.TaskNumberEnum.Task33_AimPoint, 1}, {WeaponScoring.TaskNumberEnum.Task33_ACOG, 1}}
        For Each Task As KeyValuePair(Of WeaponScoring.TaskNumberEnum, Integer) In Stages
            Assert.Equal(Task.Value, New WeaponScoring(Task.Key).Scores.Count)
        Next

        Dim Tactical As New WeaponScoring(WeaponScoring.TaskNumberEnum.Task31AB)
        Assert.Equal("Rifle 185 Yds", Tactical.Scores(0).Description)
        Assert.Equal("Handgun 3 Yds", Tactical.Scores(11).Description)
        Tactical.Scores(0).Value = 5
        Tactical.Scores(11).Value = 7
        Tactical.Scores(11).Percentage = 90
        Assert.Equal(12, Tactical.ScoreTotal)
    End Sub
End Class
