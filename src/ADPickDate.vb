''' <summary>
''' The date dialog of h_expdate: it opens on sPickDate (yyyy-MM-dd); OK sets IsPickDate and hands
''' the date back in sPickDate as yyyyMMdd.
''' </summary>
Public Class ADPickDate
    Inherits Form
    Friend WithEvents PickDate As New DateTimePicker With {.Name = "PickDate", .Dock = DockStyle.Top, .Format = DateTimePickerFormat.Custom, .CustomFormat = "dd-MM-yyyy"}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Text = "&OK", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Pick Date"
        ClientSize = New Size(240, 60)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(PickDate)
        Controls.Add(cmdOK)
        AcceptButton = cmdOK
    End Sub

    Private Sub ADPickDate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim d As Date
        If Date.TryParseExact(sPickDate, "yyyy-MM-dd", Nothing, Globalization.DateTimeStyles.None, d) Then PickDate.Value = d
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        sPickDate = Format(PickDate.Value, "yyyyMMdd")
        IsPickDate = True
        Close()
    End Sub
End Class
