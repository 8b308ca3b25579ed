Imports Soliton3D
Imports Xunit

Public Class WaveTests
    <Fact>
    Public Sub SolitonSetsCLAndTButNotDAndH()
        ' d and H are preset so the asserts below can show that Soliton leaves them unchanged.
        Dim w As New Wave With {.d = 7, .H = 8}
        w.Soliton(1.0, 2.0)
        ' ε = 0.5: C = 1.2125·√(9.81·2), L = 3.8·2·√(3·2/1), T = L/√(9.81·2)
        Assert.Equal(5.3707043881599, w.C, 9)
        Assert.Equal(18.61612204515215, w.L, 9)
        Assert.Equal(4.202809603430914, w.T, 9)
        Assert.Equal(7.0, w.d)
        Assert.Equal(8.0, w.H)
    End Sub

    <Fact>
    Public Sub GetZGivesHOnTheCrestAsItMovesAndTurns()
        Dim w As New Wave
        ' χ + C·time = 0 at χ = -3 for C = 3 and time = 1.
        w.GetZ(3.0, 0.5, 1.0, -3, 0, 0.0, 1.0)
        Assert.Equal(0.5, w.retZ, 12)
        ' With omega = π/2 the point (0, -3) is on the crest instead, so the turn swings the crest
        ' from the x axis onto the y axis.
        w.GetZ(3.0, 0.5, 1.0, 0, -3, Math.PI / 2, 1.0)
        Assert.Equal(0.5, w.retZ, 12)
        w.GetZ(3.0, 0.5, 1.0, -3, 0, Math.PI / 2, 1.0)
        Assert.True(w.retZ < 0.25)
    End Sub

    <Fact>
    Public Sub GetZOffTheCrestMatchesTheFormula()
        Dim w As New Wave
        ' C and time are zero, so only the distance from the origin sets the phase.
        w.GetZ(0.0, 0.5, 1.0, 1, 0, 0.0, 0.0)
        ' e = √(3·0.5/4)·(1 - 5/8·0.5)·1, s = sech²(e): retZ = s·(1 - 3/4·0.5·(1 - s))·0.5
        Assert.Equal(0.39591311692269426, w.retZ, 12)
    End Sub

    <Fact>
    Public Sub GetZIsZeroWhereCoshOverflows()
        Dim w As New Wave
        ' At x = 10000, cosh exceeds the Double range, yet the result must still be exactly zero.
        w.GetZ(0.0, 0.5, 1.0, 10000, 0, 0.0, 0.0)
        Assert.Equal(0.0, w.retZ)
    End Sub
End Class
