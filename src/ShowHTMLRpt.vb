''' <summary>
''' The report window: shows the HTML that the ledger builds for Preview and Print.
''' </summary>
Public Class ShowHTMLRpt
    Inherits Form
    Friend WithEvents WebBrowser1 As New WebBrowser

    Public Sub New()
        WebBrowser1.Dock = DockStyle.Fill
        Controls.Add(WebBrowser1)
        Text = "General Ledger"
        Size = New Size(1000, 700)
        StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
