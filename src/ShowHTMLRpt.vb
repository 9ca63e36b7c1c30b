''' <summary>The report dialog: its WebBrowser1 shows the HTML that RefrPrnt hands it.</summary>
Public Class ShowHTMLRpt
    Inherits Form
    Friend WithEvents WebBrowser1 As New WebBrowser With {.Name = "WebBrowser1", .Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Report"
        Size = New Size(1000, 700)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(WebBrowser1)
    End Sub
End Class
