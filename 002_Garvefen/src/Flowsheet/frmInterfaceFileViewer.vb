Imports Garvefen.NNM

Namespace Flowsheet
''' <summary>
''' Shows interface text for an infant: lab text, a flowsheet document as the interface would
''' send it, or a logged document. An extra message, when given, shows above the text under its
''' own caption.
''' </summary>
Public Class frmInterfaceFileViewer
    Inherits System.Windows.Forms.Form

    Public txtMsg As New TextBox
    Private ReadOnly _infant As NNMInfant

    Public Sub New(ByVal infant As NNMInfant)
        Me.New(infant, "", "")
    End Sub

    Public Sub New(ByVal infant As NNMInfant, ByVal extraMessage As String, ByVal extraCaption As String)
        _infant = infant
        Me.Text = "Interface Text"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(720, 500)
        txtMsg.Multiline = True
        txtMsg.ReadOnly = True
        txtMsg.ScrollBars = ScrollBars.Both
        txtMsg.WordWrap = False
        txtMsg.Font = New Font(FontFamily.GenericMonospace, 9)
        txtMsg.Dock = DockStyle.Fill
        Me.Controls.Add(txtMsg)
        If Not String.IsNullOrEmpty(extraMessage) Then
            Dim grp As New GroupBox With {.Text = extraCaption, .Dock = DockStyle.Top, .Height = 90}
            Dim lbl As New Label With {.Text = extraMessage, .Dock = DockStyle.Fill}
            grp.Controls.Add(lbl)
            Me.Controls.Add(grp)
        End If
    End Sub

    ''' <summary>Shows the lines of one logged document revision.</summary>
    Public Shared Sub DisplayDocumentLogEntry(ByVal infant As NNMInfant, ByVal documentID As Integer, ByVal revision As Integer)
        Dim dt As DataTable = FlowsheetSQL.FillDt("SELECT LineText FROM InterfaceOutboundDocumentLines WHERE DocumentID = @p0 AND Revision = @p1 ORDER BY SortOrder",
                                                  documentID, revision)
        Dim sb As New System.Text.StringBuilder
        For Each dr As DataRow In dt.Rows
            sb.AppendLine(GenericADO.DbStr(dr("LineText")))
        Next
        Using f As New frmInterfaceFileViewer(infant)
            f.Text = "Document " & documentID & " Revision " & revision & "  -  " & infant.FullName
            f.txtMsg.Text = sb.ToString
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Builds the infant's flowsheet of the date as the interface would send it and shows it.
    ''' False with errStr set when it cannot be built.
    ''' </summary>
    Public Shared Function FlowsheetInterfaceView(ByVal infant As NNMInfant, ByVal flowsheetDate As Date, ByRef errStr As String) As Boolean
        Dim content As String = ""
        If Not modHL7Interface.Make_One_Flowsheet(DocumentOutputTypeEnum.HL7Interface, flowsheetDate, infant, True, errStr, content) Then Return False
        Using f As New frmInterfaceFileViewer(infant)
            f.Text = "Flowsheet Interface View for " & flowsheetDate.ToString("d") & "  -  " & infant.FullName
            f.txtMsg.Text = content
            f.ShowDialog()
        End Using
        Return True
    End Function
End Class
End Namespace
