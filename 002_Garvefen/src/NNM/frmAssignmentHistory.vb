' Shows one infant's admission data by date, for the active admission, in a grid, and lets the
' user open a reassignment dialog for the selected date. Form_Load picks the mode from the
' security level and then calls InitializeGrdADFD. That method fills the table through FillDtADFD,
' binds it to the grid and sets the Edit button. After the dialog closes, cmdEdit_Click requeries
' and refills the same table, so the grid's binding stays on one DataTable for the life of the
' form.
Imports System.Windows.Forms
Imports Garvefen.Utils.ADO
Imports Garvefen.Utils.Data

Namespace NNM
Partial Public Class frmAssignmentHistory
    Inherits Garvefen.NNM.frmNNMPtBase

#Region "Private Fields"

    ''' <summary>
    ''' The adapter is kept after the first fill, so later refreshes run the same select command
    ''' again without rebuilding the query.
    ''' </summary>
    Private _daADFD As System.Data.Common.DbDataAdapter = Nothing
    Private _dtADFD As DataTable = Nothing

#End Region

#Region "Properties"

    Protected ReadOnly Property DtADFD() As System.Data.DataTable
        Get
            Return Me._dtADFD
        End Get
    End Property

    ''' <summary>
    ''' Reads the DataDate column of the bookmarked row, cast to Integer, and returns 0 when no row
    ''' is bookmarked. The bookmark is a position in DefaultView, not in Rows.
    ''' </summary>
    Protected ReadOnly Property SelectedRowID() As Integer
        Get
            If grdADFD.Bookmark >= 0 Then
                Return (CType(Me.DtADFD.DefaultView(grdADFD.Bookmark).Row.Item("DataDate"), Integer))
            Else
                Return 0
            End If

        End Get
    End Property

#End Region

#Region "Private Procedures"

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the read-only and full-access levels fill and bind the grid. Any other level leaves
        ' the table unloaded and the button states unset.
        Select Case Me.SecurityLevel
            Case UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                Me.SetReadOnlyMode()
                Me.InitializeGrdADFD()
            Case UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                Me.SetFullAccessMode()
                Me.InitializeGrdADFD()
        End Select
    End Sub

#End Region

#Region "Construtors"
    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(Infant, "MedicationAllergies")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region


#Region "Private Functions"

    Private Sub SetNoAccessMode()
        Me.grdADFD.Enabled = False
    End Sub

    Private Sub SetReadOnlyMode()
        Me.grdADFD.Enabled = True
    End Sub

    Private Sub SetFullAccessMode()
        Me.grdADFD.Enabled = True
    End Sub



    Private Sub InitializeGrdADFD()

        Me.FillDtADFD()


        With Me.grdADFD

            .SetDataBinding(Me._dtADFD, "", True)

        End With

        Me.SetButtonStates()


    End Sub

    ''' <summary>
    ''' The key array must follow the table's primary key column order (OrgID, PtID, Id), since
    ''' Rows.Find matches on that key. The found row is then looked up in the sorted view, because
    ''' view positions differ from Rows positions. For example, with five rows sorted by DataDate
    ''' descending, the oldest row sits at view index 4. The function returns -1 when the key
    ''' matches no row or the row is not in the view.
    ''' </summary>
    Private Function FindGrdRowIndex(ByVal OrgID As String, ByVal Id As Integer, ByVal PtID As Integer) As Integer
        Try
            Dim idx As Integer
            Dim FoundIt As Boolean = False
            Dim ke(2) As Object

            ke(0) = OrgID
            ke(1) = PtID
            ke(2) = Id

            Dim dr As DataRow = DtADFD.Rows.Find(ke)
            If dr Is Nothing Then Return -1

            For idx = 0 To DtADFD.DefaultView.Count - 1
                If DtADFD.DefaultView.Item(idx).Row Is dr Then
                    FoundIt = True
                    Exit For
                End If
            Next

            If Not FoundIt Then Return -1

            Return idx

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    Private Sub FillDtADFD()

        Try
            ' The first call builds the adapter and table from the query. Later calls clear and
            ' refill the same table, which keeps the grid binding valid.
            If Me._dtADFD Is Nothing Then
                If ICLADO.EnsureCnOpen() Then
                    Dim SB As New Text.StringBuilder

                    SB.AppendLine("Select AdmissionDataForDate.*, MS1.fullnamelastfirstmiddle As DoctorPrimary,")
                    SB.AppendLine("   MS2.fullnamelastfirstmiddle As Resident")
                    SB.AppendLine("   From AdmissionDataForDate ")
                    ' Left joins keep rows that have no primary doctor or no resident. Their name
                    ' columns then come back null.
                    SB.AppendLine("   Left Join Medicalstaff  MS1 On AdmissionDataForDate.doctoridprimary = MS1.Medicalstaffid")
                    SB.AppendLine("   Left Join Medicalstaff  MS2 On AdmissionDataForDate.Residentid = MS2.Medicalstaffid ")
                    SB.AppendLine(String.Concat(" WHERE OrgID = ", GenericADO.SQLStr(Me.Infant.OrgID)))
                    SB.AppendLine(String.Concat("  and AdmitID = ", GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID)))
                    SB.AppendLine(String.Concat("   AND PatientID = ", GenericADO.SQLInt(Me.Infant.PatientID)))
                    SB.AppendLine("   order by DataDate desc")


                    ' An empty success branch means only a failed load is acted on. That failure
                    ' is raised and shown by the catch below.
                    If ICLADO.CreateDaAndFillDs(Me._daADFD, SB.ToString, GenericADO.DaCommands.dacNone, True, Me._dtADFD, Nothing, False) Then

                    Else
                        Throw New Exception("Failed to load admission data for date grid.")
                    End If
                Else
                    Throw New ExceptionDBUnavailable(ICLADO.GetConnection)
                End If


            Else
                Me._dtADFD.Clear()
                Me._daADFD.Fill(Me._dtADFD)

                Me.grdADFD.SelectedRows.Clear()
            End If


        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try

    End Sub

    Private Sub SetButtonStates()
        Try

            ' Edit is enabled only when rows exist and the user has full access. Otherwise the
            ' button is disabled and labelled View.
            If (Me._dtADFD IsNot Nothing) AndAlso (Me._dtADFD.Rows.Count > 0) And _
                Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
                Me.cmdEdit.Enabled = True
            Else
                Me.cmdEdit.Enabled = False
            End If

            Me.cmdEdit.Text = CType(IIf(Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel, "Edit", "View"), String)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles both the button and a grid double-click. The refresh after the dialog runs even when
    ''' no row was bookmarked.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, grdADFD.DoubleClick
        Try
            If grdADFD.Bookmark >= 0 Then
                Dim dt As DateTime = GenericADO.DbDate(DtADFD.DefaultView(grdADFD.Bookmark).Row.Item("DataDate"))
                Dim frm As frmInfantReassign = New frmInfantReassign(Infant, dt, False)
                frm.ShowDialog()

            End If
            Me.Infant.ActiveAdmission.AdmissionDataForDates.Requery()
            Me.FillDtADFD()
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Assignment_History_Screen.htm")
    End Sub


#End Region

End Class
End Namespace
