' Stand-in for CrystalDecisions.Windows.Forms (the Crystal Reports viewer control), which no registry serves: only
' the types and members the project calls. The viewer shows the text of its ReportSource (a ReportDocument).
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly m_Text As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
        Private m_ReportSource As Object

        Public Sub New()
            Controls.Add(m_Text)
        End Sub

        Public Property ReportSource As Object
            Get
                Return m_ReportSource
            End Get
            Set(ByVal value As Object)
                m_ReportSource = value
                Dim doc As ReportDocument = TryCast(value, ReportDocument)
                m_Text.Text = If(doc Is Nothing, "", doc.ToText())
            End Set
        End Property

        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property EnableToolTips As Boolean
        Public Property EnableDrillDown As Boolean
        Public Property ShowCloseButton As Boolean
        Public Property ShowExportButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowPrintButton As Boolean
        Public Property ShowRefreshButton As Boolean
    End Class

End Namespace
