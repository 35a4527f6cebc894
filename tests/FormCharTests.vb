''' <summary>
''' Checks that GetChar picks a character graded at the requested level for 1 to 7, and returns an
''' empty string outside that range.
''' </summary>
Public Class FormCharTests
    <Fact>
    Public Sub GetCharDrawsFromTheLevelsGrade()
        Using list As New FormChar
            For level As Integer = 1 To 7
                Assert.Equal(level, list.CharacterDictionary(list.GetChar(level)).Grade)
            Next
            Assert.Equal("", list.GetChar(0))
            Assert.Equal("", list.GetChar(8))
        End Using
    End Sub
End Class
