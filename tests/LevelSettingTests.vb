''' <summary>
''' Checks how LevelSetting turns five settings into a level and a difficulty name: a new setting is
''' Default at level 43, and each data row fixes one combination with the level and name expected
''' for it.
''' </summary>
Public Class LevelSettingTests
    <Fact>
    Public Sub NewSettingIsDefaultAtLevel43()
        Dim setting As New LevelSetting
        Assert.Equal(43, setting.Level)
        Assert.Equal("Default", setting.Difficulty)
    End Sub

    ''' <summary>
    ''' The first two rows are the extremes, levels 1 and 100; with the rest held, raising both
    ''' noises from 0.5 to 1.0 turns Middle at 44 into Labyrinth at 58.
    ''' </summary>
    <Theory>
    <InlineData(1, 1.0, 0.0, 0.0, 3, 1, "Practice")>
    <InlineData(7, 0.0, 1.0, 1.0, 1, 100, "Hell")>
    <InlineData(6, 0.25, 0.75, 0.75, 1, 73, "Master")>
    <InlineData(2, 0.75, 0.25, 0.25, 3, 19, "Rookie")>
    <InlineData(4, 0.5, 0.5, 0.5, 2, 44, "Middle")>
    <InlineData(4, 0.5, 1.0, 1.0, 2, 58, "Labyrinth")>
    <InlineData(4, 0.5, 0.0, 0.0, 2, 31, "Clean")>
    <InlineData(4, 0.5, 1.0, 0.5, 2, 53, "Training")>
    <InlineData(4, 0.25, 0.5, 1.0, 2, 62, "Gamer")>
    <InlineData(1, 0.75, 0.0, 0.25, 2, 15, "Easy")>
    <InlineData(7, 0.25, 0.75, 0.5, 2, 71, "Hard")>
    <InlineData(4, 0.5, 0.25, 0.5, 2, 40, "Normal")>
    Public Sub DifficultyNamesEachBranch(complexity As Integer, focus As Double, front As Double, back As Double, chance As Integer, level As Integer, name As String)
        Dim setting As New LevelSetting With {.Complexity = complexity, .FocusSize = focus, .NoiseQuantityFront = front, .NoiseQuantityBack = back, .Chance = chance}
        Assert.Equal(level, setting.Level)
        Assert.Equal(name, setting.Difficulty)
    End Sub
End Class
