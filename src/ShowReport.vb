''' <summary>
''' The report preview window: a viewer filling the form.
''' </summary>
Public Class ShowReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
        Text = "Sales Slip"
        Size = New Size(1000, 600)
    End Sub
End Class
