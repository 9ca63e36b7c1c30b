<TestFixture>
Public Class ListTests
    <SetUp>
    Public Sub SetUp()
        Login()
    End Sub

    <TearDown>
    Public Sub TearDown()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

    <Test>
    Public Sub OpensOnTheBranchLinesWithTheirTotals()
        AddLine(1, "260400001", 101, 1, 10, 12.5, "20271231", "101_a")
        AddLine(1, "260400002", 102, 2, 4, 30, "", "102_a")
        Dim list As ICUpdtOP = OpenList()
        Dim grid As DataGridView = Session.Grid(list)
        Assert.That(grid.Rows.Count, [Is].EqualTo(2))
        Assert.That(grid.Rows(0).Cells("DocNo").Value, [Is].EqualTo("260400001"))
        Assert.That(Val(Ctl(Of TextBox)(list, "tQTY").Text), [Is].EqualTo(14))
        Assert.That(Val(Ctl(Of TextBox)(list, "tamount").Text), [Is].EqualTo(245))
    End Sub
End Class
