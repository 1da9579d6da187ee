' Stand-in for the Crystal Reports runtime: CrystalDecisions.Windows.Forms.CrystalReportViewer,
' which shows the report's plain text.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private m_Text As New TextBox
        Public ReportSource As Object

        Public Sub New()
            m_Text.Multiline = True
            m_Text.ReadOnly = True
            m_Text.ScrollBars = ScrollBars.Both
            m_Text.WordWrap = False
            m_Text.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
            m_Text.Dock = DockStyle.Fill
            Me.Controls.Add(m_Text)
        End Sub

        Public Sub RefreshReport()
            ' Unlike the real viewer, an .rpt path source fails this cast.
            m_Text.Text = CType(ReportSource, ReportDocument).Render()
        End Sub

    End Class

End Namespace
