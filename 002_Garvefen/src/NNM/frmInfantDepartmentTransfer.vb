' Moves an infant's active admission to a new department and/or new location 1 and location 2
' values, as of a date and time the user enters. The constructor seeds that date and time from
' ICLADO.SQLServerDateTime and fills the combos. It shows the current department and the locations
' as of that moment, hides location panels whose label is blank, and shows who last changed either
' record. On save, DoTransfer requeries both collections and validates every entry before anything
' is written. It then commits the ended stay, the new stay and a new location-history row between
' TransOpenChk and TransCommitChk. SelectedDateTime returns the transfer time plus one minute only
' when the dialog closes with OK.
Imports C1.Win.C1Input
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data
Imports Garvefen.NNM


Namespace NNM
Public Class frmInfantDepartmentTransfer
    Inherits frmNNMPtBase


    Private Property CtlManager As NNMCtlManager
    Private Property AdmissionData As AdmissionData
    Private Property _MyCurrentDateTime As DateTime
    Private Property _CurrentDept As mdlInfantDepartmentStay
    Private Property _CurrentLocHist As mdlLocationsHistory
    ''' <summary>
    ''' Location IDs current when the form opened, or empty strings when no location history exists;
    ''' DoTransfer uses them to reject a no-op change and to carry an unchanged location into the
    ''' new history row.
    ''' </summary>
    Private CurrentLoc1ID As String
    Private CurrentLoc2ID As String

    ''' <summary>
    ''' Stays at the default DateTime value unless a save succeeds, so callers should read it only
    ''' after a DialogResult of OK.
    ''' </summary>
    Private _SelectedDateTime As DateTime = Nothing
    Public Property SelectedDateTime() As DateTime
        Get
            SelectedDateTime = _SelectedDateTime
        End Get
        Set(ByVal Value As DateTime)
            _SelectedDateTime = Value
        End Set
    End Property
    Public Sub New(ByVal PassedInfant As Garvefen.NNM.NNMInfant)

        MyBase.New(PassedInfant, "frmInfantDepartmentTransfer")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' AdmissionData is read once here; the department stay and location values shown below
        ' come from this same admission.
        AdmissionData = Infant.ActiveAdmission

        Dim MySql As String = ""
        ' One server timestamp is used for both the default transfer date and time and the "as of"
        ' moment of the location lookup, so the "Current" labels match the defaults shown.
        _MyCurrentDateTime = ICLADO.SQLServerDateTime
        txtTransferDate.Value = _MyCurrentDateTime.Date
        tmTransferTime.Value = _MyCurrentDateTime.ToStrISOTimeFmt()

        ' The handlers ignore sender and e, so passing Nothing is enough to make the "To" labels
        ' and combos match the checkboxes' starting state.
        chkChangeRoom_CheckedChanged(Nothing, Nothing)
        chkChangeLoc1_CheckedChanged(Nothing, Nothing)
        chkChangeLoc2_CheckedChanged(Nothing, Nothing)
        lblFromDeptLabel.Text = "Current " & NNMConfig.NNMConfigItem("DeptLabel") & ":"
        lblToDeptLabel.Text = "To " & NNMConfig.NNMConfigItem("DeptLabel") & ":"
        chkChangeRoom.Text = "Change " & NNMConfig.NNMConfigItem("DeptLabel")
        ' The existing designer caption is appended after the configured labels.
        Me.Text = "Infant " & NNMConfig.NNMConfigItem("DeptLabel") & "/" & _
                    NNMConfig.NNMConfigItem("location1label") & "/" & _
                    NNMConfig.NNMConfigItem("location2label") & " Transfer" & Me.Text

        CtlManager = New NNMCtlManager(Me)

        'Room Info
        MySql = "Select * from Departments where Active = 1 and OurService = 1 order by DeptName"
        CtlManager.AddCtlStrategy(New CtlStrategyComboBox("NoDBField", cmbDepartment))
        modNNMForms.FillComboBoxSQL(cmbDepartment, MySql, "DeptName", "DepartmentID")

        'Loc1 info
        Dim mypnl2Top As Integer = pnlLoc2.Top
        If Trim(NNMConfig.NNMConfigItem("location1label")) = "" Then
            pnlLoc1.Visible = False
            pnlLoc2.Top = pnlLoc1.Top
            pnlBelowLocations.Top = mypnl2Top - 5
            Me.Height = Me.Height - pnlLoc1.Height - 5
        Else
            lblFromLoc1Label.Text = "Current " & NNMConfig.NNMConfigItem("location1label") & ": "
            lblToLoc1Label.Text = "To " & NNMConfig.NNMConfigItem("location1label") & ": "
            chkChangeLoc1.Text = "Change " & NNMConfig.NNMConfigItem("location1label")
            If NNMConfig.NNMConfigItem("Location1Required") Then
                cmbLoc1.BackColor = txtTransferDate.BackColor
            End If
            MySql = "Select * from Locations1 where Active = 1  order by Description"
            CtlManager.AddCtlStrategy(New CtlStrategyComboBox("NoDBField", cmbLoc1))
            modNNMForms.FillComboBoxSQL(cmbLoc1, MySql, "Description", "Location1ID")
        End If

        'Loc2 info
        If Trim(NNMConfig.NNMConfigItem("location2label")) = "" Then
            pnlLoc2.Visible = False
            pnlBelowLocations.Top = pnlLoc2.Top - 5
            Me.Height = Me.Height - pnlLoc2.Height - 5
        Else
            lblFromLoc2Label.Text = "Current " & NNMConfig.NNMConfigItem("location2label") & ": "
            lblToLoc2Label.Text = "To " & NNMConfig.NNMConfigItem("location2label") & ": "
            chkChangeLoc2.Text = "Change " & NNMConfig.NNMConfigItem("location2label")
            If NNMConfig.NNMConfigItem("Location2Required") Then
                cmbloc2.BackColor = txtTransferDate.BackColor
            End If
            MySql = "Select * from Locations2 where Active = 1  order by Description"
            CtlManager.AddCtlStrategy(New CtlStrategyComboBox("NoDBField", cmbloc2))
            modNNMForms.FillComboBoxSQL(cmbloc2, MySql, "Description", "Location2ID")
        End If

        CtlManager.AddCtlStrategy(New CtlStrategyUpdatedBy("NoDBField", lblUpdatedBy))
        CtlManager.AddCtlStrategy(New CtlStrategyLabel("NoDBField", lblUpdatedOn, "M/d/yy HH:mm:ss"))
        ' The last department stay is treated as the current one; DoTransfer ends this same stay
        ' when the department changes.
        _CurrentDept = AdmissionData.DepartmentStays.LastDepartmentStay
        lblFromRoom.Text = _CurrentDept.DepartmentName

        Dim CurrentDeptUpdatedOn As DateTime = _CurrentDept.FieldDate("UpdatedOn")
        Dim CurrentLoc_UpdatedOn? As DateTime = Nothing
        ' LocationsAsOf can return Nothing, for example before any location was recorded; the Else
        ' branch then leaves the "Current" labels and the carried-over IDs empty.
        _CurrentLocHist = AdmissionData.LocationsHistories.LocationsAsOf(_MyCurrentDateTime)
        If Not _CurrentLocHist Is Nothing Then
            lblFromLoc1.Text = _CurrentLocHist.LocationOneValueDescription
            CurrentLoc1ID = DbStr(_CurrentLocHist("CurrentLocation1ID"))

            lblFromLoc2.Text = _CurrentLocHist.LocationTwoValueDescription
            CurrentLoc2ID = DbStr(_CurrentLocHist("CurrentLocation2ID"))

            CurrentLoc_UpdatedOn = _CurrentLocHist.FieldDate("UpdatedOn")
        Else
            lblFromLoc1.Text = ""
            CurrentLoc1ID = ""
            lblFromLoc2.Text = ""
            CurrentLoc2ID = ""
        End If

        ' Shows whichever record was updated more recently, and a tie goes to the department stay.
        ' For example, a stay updated at 08:00 and locations at 09:30 show the location user and
        ' time; with no location history, HasValue is False and the stay is used.
        If CurrentLoc_UpdatedOn.HasValue AndAlso
        CurrentLoc_UpdatedOn.Value > CurrentDeptUpdatedOn Then
            lblUpdatedBy.Text = _CurrentLocHist.FieldStr("UpdatedBy")
            lblUpdatedOn.Text = Format(CurrentLoc_UpdatedOn.Value, "M/d/yy HH:mm:ss")
        Else
            lblUpdatedBy.Text = _CurrentDept.FieldStr("UpdatedBy")
            lblUpdatedOn.Text = Format(CurrentDeptUpdatedOn, "M/d/yy HH:mm:ss")
        End If

    End Sub

    
    ''' <summary>
    ''' Each checkbox only toggles the visibility of its "To" label and combo; DoTransfer reads the
    ''' check state, not the visibility, to decide what changes.
    ''' </summary>
    Private Sub chkChangeRoom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeRoom.CheckedChanged
        If chkChangeRoom.Checked Then
            lblToDeptLabel.Visible = True
            cmbDepartment.Visible = True
        Else
            lblToDeptLabel.Visible = False
            cmbDepartment.Visible = False
        End If
    End Sub

    Private Sub chkChangeLoc1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeLoc1.CheckedChanged
        If chkChangeLoc1.Checked Then
            lblToLoc1Label.Visible = True
            cmbLoc1.Visible = True
        Else
            lblToLoc1Label.Visible = False
            cmbLoc1.Visible = False
        End If
    End Sub

    Private Sub chkChangeLoc2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeLoc2.CheckedChanged
        If chkChangeLoc2.Checked Then
            lblToLoc2Label.Visible = True
            cmbloc2.Visible = True
        Else
            lblToLoc2Label.Visible = False
            cmbloc2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Cancel is returned, so SelectedDateTime keeps its default.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Patient_Room_Transfer_Screen.htm")
    End Sub

    Private Sub frmInfantDepartmentTransfer_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If NNMGlobals.CurrentUser.IsBreakGlassEnabled Then
            Me.Text = Me.Text & " - BreakGlass Privileges Initiated"
        End If
        ' Read-only users can still open the form and see the current values, but they cannot
        ' save.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdSaveAndClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The date part of the date field is combined with the time of day of the time field, then one
    ''' minute is added. For example, a date of 3/5 with a time of 14:20 gives 3/5 14:21.
    ''' </summary>
    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click
        If DoTransfer() Then
            Dim myDateTime As DateTime = txtTransferDate.ValueAsDateTime
            myDateTime = myDateTime.Date
            myDateTime = myDateTime.Add(tmTransferTime.ValueAsDateTime.TimeOfDay)
            SelectedDateTime = myDateTime.AddMinutes(1)
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' DoTransfer may already have added new entries to these collections and set end
            ' fields on the current stay before it stopped, so both are requeried after a failed
            ' attempt.
            AdmissionData.DepartmentStays.Requery()
            AdmissionData.LocationsHistories.Requery()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after every built entry commits. It returns False after showing a message
    ''' for the first validation or commit failure. Unexpected exceptions are rolled back and
    ''' rethrown to the caller.
    ''' </summary>
    Private Function DoTransfer() As Boolean
        Dim trnOpen As Boolean
        Dim moCurrentLocHist As mdlLocationsHistory = Nothing
        Dim moCurrentDeptStay As mdlInfantDepartmentStay = Nothing
        Dim moNewDeptStay As mdlInfantDepartmentStay = Nothing

        ' Requerying first means LastDepartmentStay and NewEntry below work from the stored data,
        ' not from a previous failed attempt.
        Infant.ActiveAdmission.DepartmentStays.Requery()
        Infant.ActiveAdmission.LocationsHistories.Requery()

        If chkChangeLoc1.CheckState <> System.Windows.Forms.CheckState.Checked And
         chkChangeLoc2.CheckState <> System.Windows.Forms.CheckState.Checked And
         chkChangeRoom.CheckState <> System.Windows.Forms.CheckState.Checked Then
            MsgBox("At least one checkbox must be checked.", vbExclamation + vbOKOnly, "Patient Transfer")
            Me.SetFocus("DataDate")
            Return False
        End If

        If chkChangeRoom.CheckState = System.Windows.Forms.CheckState.Checked Then
            'Room is changing
            moCurrentDeptStay = AdmissionData.LastDepartmentStay
            moCurrentDeptStay.WorkingAdmission = AdmissionData
            moNewDeptStay = AdmissionData.DepartmentStays.NewEntry
            moNewDeptStay.WorkingAdmission = AdmissionData
            'Get the data entered on the form and set the NewDepartmentStay with it.
            If Not txtTransferDate.ValueIsDbNull Then
                moNewDeptStay("DateStarted") = txtTransferDate.Value
                moCurrentDeptStay("DateEnded") = txtTransferDate.Value
            End If
            If Not tmTransferTime.ValueIsDbNull Then
                moNewDeptStay("TimeStarted") = DbDate(tmTransferTime.Value).ToStrISOTimeWSecondsFmt()
                moCurrentDeptStay("TimeEnded") = DbDate(tmTransferTime.Value).ToStrISOTimeWSecondsFmt()
            End If

            ' Both IDs are compared as strings through DbStr, so choosing the department already
            ' in use is rejected before any validation.
            If DbStr(moCurrentDeptStay("DepartmentID")) = DbStr(cmbDepartment.Value) Then
                MsgBox(NNMConfig.NNMConfigItem("DeptLabel") & " cannot be the same as the current " & NNMConfig.NNMConfigItem("DeptLabel"), vbExclamation + vbOKOnly, "InfantDepartmentStay")
                Me.SetFocus("DepartmentID")
                Return False
            End If
            ' The current stay is validated with its end values set, before the new stay gets its
            ' department, so its message names the "end" step.
            If Not moCurrentDeptStay.ValidateEntryForCommit Then
                MsgBox("Attempting to end the current " & NNMConfig.NNMConfigItem("DeptLabel") & " stay.  " & moCurrentDeptStay.Err.Description, vbExclamation + vbOKOnly, "Service Stay")
                Me.SetFocus("DepartmentID")
                Return False
            End If

            moNewDeptStay("DepartmentID") = DbStr(cmbDepartment.Value)
            If Not moNewDeptStay.ValidateEntryForCommit Then
                MsgBox("Attempting to create a new " & NNMConfig.NNMConfigItem("DeptLabel") & " stay.  " & moNewDeptStay.Err.Description, vbExclamation + vbOKOnly, "Service Stay")
                Me.SetFocus("DepartmentID")
                Return False
            End If
        End If

        If chkChangeLoc1.CheckState = System.Windows.Forms.CheckState.Checked Or chkChangeLoc2.CheckState = System.Windows.Forms.CheckState.Checked Then
            'An entry into LocationHistory required
            moCurrentLocHist = AdmissionData.LocationsHistories.NewEntry
            moCurrentLocHist.WorkingAdmission = AdmissionData
            'Get the data entered on the form and set the NewLocation history with it.
            If Not txtTransferDate.ValueIsDbNull Then moCurrentLocHist("DataDate") = txtTransferDate.Value
            If Not tmTransferTime.ValueIsDbNull Then moCurrentLocHist("DataTime") = DbDate(tmTransferTime.Value).ToStrISOTimeWSecondsFmt()
            If chkChangeLoc1.CheckState = System.Windows.Forms.CheckState.Checked Then
                If CurrentLoc1ID = DbStr(cmbLoc1.Value) Then
                    MsgBox(NNMConfig.NNMConfigItem("location1label") & " cannot be the same as the current " & NNMConfig.NNMConfigItem("location1label"), vbExclamation + vbOKOnly, "LocationHistory")
                    Me.SetFocus("CurrentLocation1ID")
                    Return False
                End If
                moCurrentLocHist("CurrentLocation1ID") = cmbLoc1.Value
            Else
                moCurrentLocHist("CurrentLocation1ID") = CurrentLoc1ID
            End If

            If chkChangeLoc2.CheckState = System.Windows.Forms.CheckState.Checked Then
                If CurrentLoc2ID = DbStr(cmbloc2.Value) Then
                    MsgBox(NNMConfig.NNMConfigItem("location2label") & " cannot be the same as the current " & NNMConfig.NNMConfigItem("location2label"), vbExclamation + vbOKOnly, "LocationHistory")
                    Me.SetFocus("CurrentLocation2ID")
                    Return False
                End If
                moCurrentLocHist("CurrentLocation2ID") = cmbloc2.Value
            Else
                moCurrentLocHist("CurrentLocation2ID") = CurrentLoc2ID
            End If

            ' The model reports the failing field in Err.FieldName, and SetFocus maps it to a
            ' control.
            If Not moCurrentLocHist.ValidateEntryForCommit() Then
                MsgBox(moCurrentLocHist.Err.Description, vbExclamation + vbOKOnly, "LocationHistory")
                Me.SetFocus(moCurrentLocHist.Err.FieldName)
                Return False
            End If
        Else
            moCurrentLocHist = Nothing
        End If

        ' Validation above runs before the transaction opens, so a validation failure writes
        ' nothing. The commit order is: end the current stay, start the new stay, then add the
        ' location row.
        Dim dbtrans As IDbTransaction = Nothing
        Try
            TransOpenChk(trnOpen, dbtrans)
            If Not moCurrentDeptStay Is Nothing Then
                If Not moCurrentDeptStay.Commit Then
                    If moCurrentDeptStay.HasError Then
                        TransRollbackChk(trnOpen, dbtrans)
                        MsgBox(moCurrentDeptStay.Err.Description, vbExclamation + vbOKOnly, "InfantDepartmentStay")
                        Me.SetFocus(moCurrentDeptStay.Err.FieldName)
                        Return False
                    Else
                        ' This exception is caught by the Catch below, which rolls back and
                        ' rethrows it, so a Commit that fails without reporting an error never
                        ' ends in a partial save.
                        Throw New Exception("There was a problem in validating an InfantDepartmentStay entry but no error was returned by the model.")
                    End If
                End If
            End If
            If Not moNewDeptStay Is Nothing Then
                If Not moNewDeptStay.Commit Then
                    If moNewDeptStay.HasError Then
                        TransRollbackChk(trnOpen, dbtrans)
                        MsgBox(moNewDeptStay.Err.Description, vbExclamation + vbOKOnly, "InfantDepartmentStay")
                        Me.SetFocus(moNewDeptStay.Err.FieldName)
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating an InfantDepartmentStay entry but no error was returned by the model.")
                    End If
                End If
            End If

            If Not moCurrentLocHist Is Nothing Then
                If Not moCurrentLocHist.Commit Then
                    If moCurrentLocHist.HasError Then
                        TransRollbackChk(trnOpen, dbtrans)
                        MsgBox(moCurrentLocHist.Err.Description, vbExclamation + vbOKOnly, "LocationHistory")
                        Me.SetFocus(moCurrentLocHist.Err.FieldName)
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating an LocationsHistory entry but no error was returned by the model.")
                    End If
                End If
            End If
            TransCommitChk(trnOpen, dbtrans)
        Catch ex As Exception
            ' Any exception, including those thrown above, rolls back and is rethrown unchanged to
            ' cmdSaveAndClose_Click.
            TransRollbackChk(trnOpen, dbtrans)
            Throw
        End Try


        Return True
    End Function

    ''' <summary>
    ''' Shadows the inherited SetFocus so model field names, matched regardless of case, map to this
    ''' form's controls. All four date and time names go to the date box because it is the first
    ''' transfer field, and any unknown name leaves focus unchanged.
    ''' </summary>
    Private Shadows Sub SetFocus(ByVal FieldName As String)
        'Sets the focus based on the fieldname
        Select Case LCase(FieldName)
            Case "datestarted", "timestarted", "datadate", "datatime"
                Me.txtTransferDate.Select()
            Case "departmentid"
                Me.cmbDepartment.Select()
            Case "currentlocation1id"
                Me.cmbLoc1.Select()
            Case "currentlocation2id"
                Me.cmbloc2.Select()
        End Select
    End Sub

End Class
End Namespace
