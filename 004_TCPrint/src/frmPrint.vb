''' <summary>
''' The preview window: a report viewer filling the form shows the report in its ReportSource.
''' </summary>
Public Class frmPrint
    Inherits Form

    Friend WithEvents CRViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        CRViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        CRViewer.Dock = DockStyle.Fill
        Me.Controls.Add(CRViewer)
        Me.Text = "Print Preview"
        Me.Size = New Size(800, 600)
    End Sub
End Class
