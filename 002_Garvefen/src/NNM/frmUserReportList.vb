' Lists the user-defined reports of the current user's organisation in a grid and lets the user
' run, add, edit or delete them. The constructor stores the maintain flag before InitGrd runs,
' because both the query and the visible buttons depend on it. Without maintain mode, the list is
' narrowed to reports authorised for the user's staff type, and only viewing is offered. Add, edit
' and delete each open or build a report model and then reload the grid so it shows the change.
' The security level is read once and cached, and a view audit record is written the first time
' the form is made visible.
Imports System.ComponentModel
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports Garvefen.NNM
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class frmUserReportList
    Inherits Garvefen.NNM.frmNNMPtBase

#Region " Class Variables "


    ''' <summary>
    ''' Query result bound to the grid; InitGrd replaces it with a new table on every reload.
    ''' </summary>
    Private _dtGrid As DataTable
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    ''' <summary>
    ''' These flags let SecurityLevel hit the database only once and SetVisibleCore audit only once
    ''' per form instance.
    ''' </summary>
    Private _securityLevelFound As Boolean = False
    Private _viewAuditDone As Boolean = False

#End Region

#Region " Class Properties "

#Region " Class Properties "

    Private _MaintainMode As Boolean
    Public ReadOnly Property MaintainMode() As Boolean
        Get
            Return _MaintainMode
        End Get
    End Property
#End Region

#End Region

#Region " Form Methods "

    '  This is the constructor for this form
    '
    Public Sub New(ByVal Infant As NNMInfant, MaintainMode As Boolean)
        MyBase.New(Infant, "frmUserReportList")
        InitializeComponent()
        ' Must be assigned before InitGrd, which reads MaintainMode to decide whether to add the
        ' staff-type filter.
        _MaintainMode = MaintainMode
        InitGrd()
        If Not MaintainMode Then
            cmdAdd.Visible = False
            cmdDelete.Visible = False
            cmdEdit.Visible = False
            ' Close takes the position of the hidden Delete button, so no gap is left in the
            ' button row.
            cmdClose.Location = cmdDelete.Location

        End If

    End Sub

    ''' <summary>
    ''' A double-click runs the report in view-only mode and opens the editor in maintain mode;
    ''' Nothing is passed because neither handler reads its arguments.
    ''' </summary>
    Private Sub grdUserReports_DoubleCick(sender As Object, e As EventArgs) Handles grdUserReports.DoubleClick
        If Not MaintainMode Then
            cmdView_Click(Nothing, Nothing)
        Else
            cmdEdit_Click(Nothing, Nothing)

        End If
    End Sub


#End Region

#Region " Overridden Methods "

    '  This is to get the security level that the user has for this form
    '
    Public Overrides ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
        Get
            If Not _securityLevelFound Then
                '  This is the first time we checked the security level so go get it
                '  from the database. Then us it unil we are asked again.
                If Not (Infant Is Nothing) Then
                    ' The infant-specific lookup is used when an infant is attached; otherwise the
                    ' general lookup is used.
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(PermissionID, Infant)
                Else
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(PermissionID)
                End If
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property

    ' This is a model form and only does a auditing the first time it is seen
    '
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        ' Auditing is skipped in the designer and for users with no access, so only real views by
        ' permitted users are recorded.
        If Not DesignMode AndAlso SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
            If Not _viewAuditDone Then
                ' This form is a model form so only audit the first time it is shown
                '
                Dim StdPermDescription As String = NNMPrivilegeCollection.FindPermissionName(PermissionID)
                If Not (Infant Is Nothing) Then
                    clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, StdPermDescription)
                Else
                    clsNNMAudit.AuditNNMCreateViewRecord(StdPermDescription)
                End If
                _viewAuditDone = True
            End If
        End If
        ' PermissionID is blank while the base class makes the form visible and is set to this
        ' form's ID afterwards.
        PermissionID = ""
        MyBase.SetVisibleCore(value)
        PermissionID = "frmUserReportList"
    End Sub

#End Region

#Region " Form Properties "

#End Region

#Region " Form Methods "
    Private Sub InitGrd()
        _dtGrid = New DataTable
        Dim sSQL As New System.Text.StringBuilder
        With sSQL
            .AppendLine(" SELECT * ")
            .AppendLine(" FROM   UserReports ")
            ' Every query is restricted to the current user's organisation, whatever the mode.
            .AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
            ' In view mode, a report is listed only if a job-category row for the user's staff
            ' type has topicauthorized set to a nonzero value; a report with no such row, or with
            ' 0, is hidden.
            If Not MaintainMode Then
                .AppendLine("        AND EXISTS (SELECT * ")
                .AppendLine("                    FROM   UserReportsJobCategories ")
                .AppendLine("                    WHERE  UserReportsJobCategories.StaffTypeID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.StaffTypeID))
                .AppendLine("                           AND UserReportsJobCategories.topicauthorized <> 0 ")
                .AppendLine("                           AND UserReportsJobCategories.UserReportsID = UserReports.UserReportsID) ")
            End If
            .AppendLine(" ORDER  BY ReportDescription ")

        End With
        ICLADO.CreateAndFillDt(sSQL.ToString, _dtGrid, Nothing)
        ' Rebinding to the new table discards the previous grid contents.
        grdUserReports.SetDataBinding(_dtGrid, "", True)

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' Auditing of printing grids is not allowed.

        grdUserReports.PrintGrid("User Defined Reports", CrystalReportAuditTypeEnum.NoAuditing, Nothing)

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "User_Defined_Reports.htm")

    End Sub

    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
        ' Both values come from the grid's current row and are handed to UserReports.RunReport.
        Dim sFile As String = GenericADO.DbStr(grdUserReports("FileName"))
        Dim sName As String = GenericADO.DbStr(grdUserReports("ReportDescription"))

        UserReports.RunReport(sFile, sName, Me.Infant)
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim UserReportsID As Integer = GenericADO.DbInt(grdUserReports("UserReportsID"))
        ' A zero ID is treated as no selection, and the handler stops before any editor opens.
        If UserReportsID = 0 Then
            MsgBox("No report has been selected.", MsgBoxStyle.OkOnly, "Warning Message")
            Exit Sub
        End If

        Dim frm As New frmUserReport(UserReportsID, Me.Infant)
        frm.ShowDialog()
        ' The grid is reloaded after the modal editor closes, so saved changes appear.
        InitGrd()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' -1 is passed in place of an ID taken from the grid.
        Dim frm As New frmUserReport(-1, Me.Infant)
        frm.ShowDialog()
        InitGrd()
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim UserReportsID As Integer = GenericADO.DbInt(grdUserReports("UserReportsID"))
        If UserReportsID = 0 Then
            MsgBox("No report has been selected.", MsgBoxStyle.OkOnly, "Warning Message")
            Exit Sub
        End If

        Dim sName As String = GenericADO.DbStr(grdUserReports("ReportDescription"))

        If MsgBox("Are you sure you want to delete the " & sName & " report?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The model is loaded for the selected ID. Delete is attempted only if validation passes,
        ' and either failure shows the model's own error text and title.
        Dim UserReports = New mdlUserReport(ModelDataSeed.GetEntrySeed("UserReports", "UserReportsID = " & UserReportsID))
        If UserReports.ValidateEntryForDelete Then
            If Not UserReports.Delete Then
                MsgBox(UserReports.Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, UserReports.Err.Title)
            End If
        Else
            MsgBox(UserReports.Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, UserReports.Err.Title)
        End If

        ' Reached for every outcome except a cancelled confirmation, so the grid always reflects
        ' the database afterwards.
        InitGrd()


    End Sub

#End Region

End Class
End Namespace
