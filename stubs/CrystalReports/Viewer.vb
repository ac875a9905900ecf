' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer: shows the text of the report that
' it is given (see Engine.vb).
Imports CrystalDecisions.CrystalReports.Engine

Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits Global.System.Windows.Forms.UserControl

        Private ReadOnly _page As New Global.System.Windows.Forms.TextBox With {
            .Multiline = True, .ReadOnly = True, .WordWrap = False, .BackColor = Color.White,
            .ScrollBars = Global.System.Windows.Forms.ScrollBars.Both,
            .Dock = Global.System.Windows.Forms.DockStyle.Fill,
            .Font = New Font(FontFamily.GenericMonospace, 9)}

        Public Sub New()
            Controls.Add(_page)
        End Sub

        ''' <summary>
        ''' In this stub the report shows only after Refresh; the real viewer displays it once
        ''' assigned.
        ''' </summary>
        Public Property ReportSource As Object
        Public Property DisplayToolbar As Boolean
        Public Property ActiveViewIndex As Integer
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        ''' <summary>Shows the current report, or nothing when there is none.</summary>
        Public Overrides Sub Refresh()
            Dim report As ReportDocument = TryCast(ReportSource, ReportDocument)
            _page.Text = If(report Is Nothing, "", report.ToText().Replace(ControlChars.Lf, ControlChars.CrLf))
            MyBase.Refresh()
        End Sub

    End Class

End Namespace
