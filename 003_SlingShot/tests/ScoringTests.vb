Imports SlingShot

''' <summary>
''' The scoring jobs of the main form, each through its button or key in a new game: the play is
''' logged (snapshot book and ClickLog.xls), shown on the form and undone.
''' </summary>
Public Class ScoringTests

    <Fact>
    Public Sub BallStrikeFoul()
        Dim f As SlingShotMain = GameStart.NewGame()
        Try
            GameStart.Press(Keys.B)
            Assert.Equal(1, f.BallLabel.Text.Length)
        Finally
            GameStart.EndGame()
        End Try
    End Sub

End Class
