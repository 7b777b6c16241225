''' <summary>
''' Tests KonamiCode.IsCompletedBy, whose key list is shared and outlives each test, so every test
''' starts from an unknown history; the asserts still hold because only the last ten keys count, and
''' any ten ending in a key other than A never match.
''' </summary>
Public Class KonamiCodeTests
    Friend Shared ReadOnly Sequence() As Keys = {Keys.Up, Keys.Up, Keys.Down, Keys.Down, Keys.Left, Keys.Right, Keys.Left, Keys.Right, Keys.B, Keys.A}

    <Fact>
    Public Sub OnlyTheLastKeyOfTheSequenceCompletesIt()
        ' Up, Up, Up, Down, ... completes too: the first Up is not part of the last ten keys.
        KonamiCode.IsCompletedBy(Keys.Up)
        For i As Integer = 0 To 8
            Assert.False(KonamiCode.IsCompletedBy(Sequence(i)))
        Next
        Assert.True(KonamiCode.IsCompletedBy(Keys.A))
    End Sub

    <Fact>
    Public Sub AWrongKeyMeansTheSequenceMustBeTypedAgain()
        For i As Integer = 0 To 4
            KonamiCode.IsCompletedBy(Sequence(i))
        Next
        KonamiCode.IsCompletedBy(Keys.X)
        For i As Integer = 5 To 8
            KonamiCode.IsCompletedBy(Sequence(i))
        Next
        ' The last ten keys here are Up, Down, Down, Left, X, Right, Left, Right, B, A.
        Assert.False(KonamiCode.IsCompletedBy(Keys.A))
        For i As Integer = 0 To 8
            KonamiCode.IsCompletedBy(Sequence(i))
        Next
        Assert.True(KonamiCode.IsCompletedBy(Keys.A))
    End Sub
End Class
