Namespace NNM
''' <summary>
''' Edits one infant referral record; each screen control is bound to a model field through
''' CtlManager, and the model is saved through validate-then-commit on Apply or OK.
''' </summary>
Public Class frmInfantReferralDetail
    Inherits frmNNMPtBase
    Private _ActiveAdmission As AdmissionData
    Private Property ActiveAdmission() As AdmissionData
        Get
            Return _ActiveAdmission
        End Get
        Set(ByVal value As AdmissionData)
            _ActiveAdmission = value
        End Set
    End Property

    Private _InfantReferralModel As mdlInfantReferral
    Private Property InfantReferralModel() As mdlInfantReferral
        Get
            Return _InfantReferralModel
        End Get
        Set(ByVal value As mdlInfantReferral)
            _InfantReferralModel = value
        End Set
    End Property


    Private _CtlManager As NNMCtlManager
    Private Property CtlManager() As NNMCtlManager
        Get
            Return _CtlManager
        End Get
        Set(ByVal value As NNMCtlManager)
            _CtlManager = value
        End Set
    End Property

    ''' <summary>
    ''' Set by cmdApply_Click and read by cmdOk_Click, so OK knows whether the save failed before it
    ''' closes the form.
    ''' </summary>
    Private _ErrorFound As Boolean
    Private Property ErrorFound() As Boolean
        Get
            Return _ErrorFound
        End Get
        Set(ByVal value As Boolean)
            _ErrorFound = value
        End Set
    End Property

    Private _WorkingDateTime As DateTime
    Private Property WorkingDateTime() As DateTime
        Get
            Return _WorkingDateTime
        End Get
        Set(ByVal value As DateTime)
            _WorkingDateTime = value
        End Set
    End Property


    Private Enum ReferralTypeEnum
        Doctor
        Organization
    End Enum

    ''' <summary>
    ''' Chosen in the constructor: any non-blank MedicalStaffID makes this a Doctor referral, and
    ''' otherwise it is an Organization referral.
    ''' </summary>
    Private _ReferralType As ReferralTypeEnum
    Private Property ReferralType() As ReferralTypeEnum
        Get
            Return _ReferralType
        End Get
        Set(ByVal value As ReferralTypeEnum)
            _ReferralType = value
        End Set
    End Property


    ''' <summary>
    ''' When InfantReferralID is Nothing, a new entry is seeded with the three passed IDs; otherwise
    ''' the existing row is loaded. ReferredToText is only used for display in the label.
    ''' </summary>
    Public Sub New(ByVal MedicalStaffID As String, _
               ByVal LongTermProviderID As String, _
               ByVal SupportServiceID As String, _
               ByVal InfantReferralID As Object, _
               ByVal Infant As NNMInfant, _
               ByVal WorkingDateTime As DateTime, _
               ByVal ReferredToText As String)

        MyBase.New(Infant, "frmInfantReferrals")
        InitializeComponent()

        ActiveAdmission = Infant.ActiveAdmission
        Me.WorkingDateTime = WorkingDateTime

        If IsNothing(InfantReferralID) Then
            InfantReferralModel = New mdlInfantReferral(ModelDataSeed.CreateEntrySeed("InfantReferrals"), Me.Infant)
            InfantReferralModel.Item("SupportServiceID") = SupportServiceID
            InfantReferralModel.Item("DoctorID") = MedicalStaffID
            InfantReferralModel.Item("LongTermProviderID") = LongTermProviderID
        Else
            ' The lookup matches on both the infant's OrgID and the referral ID, and each value
            ' goes through the GenericADO SQL formatters before it is concatenated.
            Dim FilterExpr As String = _
               " OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) & _
               " and InfantReferralID = " & GenericADO.SQLInt(InfantReferralID)
            InfantReferralModel = New mdlInfantReferral(ModelDataSeed.GetEntrySeed("InfantReferrals", FilterExpr), Me.Infant)

        End If

        ' For example, MedicalStaffID "D12" gives Doctor and a blank string gives Organization,
        ' whatever the other two IDs hold.
        If Not MedicalStaffID = "" Then
            ReferralType = ReferralTypeEnum.Doctor
        Else
            ReferralType = ReferralTypeEnum.Organization
        End If
        lblReferredTo.Text = "Referred To: " & ReferredToText

        ' Each strategy pairs a model field name with a control; these names are what FocusCtl
        ' later uses to find the control behind a validation error.
        CtlManager = New NNMCtlManager(Me)
        With CtlManager
            .AddCtlStrategy(New CtlStrategyComboBox("SupportServiceID", cmbReferredFor, "SupportServices", "Name", "SupportServiceID"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("TimeDuration", txtTargetNumber))
            .AddCtlStrategy(New CtlStrategyComboBox("TimeUnits", cmbTargetUnits))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("TimeDuration", txtTargetNumber))
            .AddCtlStrategy(New CtlStrategyCheckBox("ApptMade", chkApptMade))
            .AddCtlStrategy(New CtlStrategyDate("ApptDate", dtApptDate))
            .AddCtlStrategy(New CtlStrategyTime("ApptTime", tmApptTime))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
        End With
        ' The entity is assigned only after every field-to-control mapping has been registered.
        CtlManager.Entity = InfantReferralModel
    End Sub

    ''' <summary>
    ''' Read-only users can still open and view the record, but both save buttons are disabled and
    ''' every bound input is locked.
    ''' </summary>
    Private Sub frmNNMReferralEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdApply.Enabled = False
            cmdOk.Enabled = False
            CtlManager.DisableInputs()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The model is dropped without committing, so any unapplied edits on screen are discarded.
        InfantReferralModel = Nothing
        Me.Close()
    End Sub


    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        ' Control values are copied into the model first, so validation checks what the user
        ' typed; because of OrElse, Commit runs only when validation passes.
        CtlManager.GetScreenValues()
        ErrorFound = False
        If Not InfantReferralModel.ValidateEntryForCommit OrElse _
            Not InfantReferralModel.Commit Then
            ErrorFound = True
            MsgBox(InfantReferralModel.Err.Description, MsgBoxStyle.Critical, InfantReferralModel.Err.Title)
            ' A concurrency conflict closes the form, while any other error moves focus to the
            ' control bound to the field named in the error.
            If InfantReferralModel.Err.ConcurrencyProblem Then
                Me.Close()
            Else
                CtlManager.FocusCtl(InfantReferralModel.Err.FieldName)
            End If
        End If
        ' This runs on both the success and failure paths, so the screen always shows the model's
        ' current values afterwards.
        CtlManager.SetScreenValues()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' OK reuses the Apply logic with no event arguments and closes only when that save raised
        ' no error.
        cmdApply_Click(Nothing, Nothing)
        If Not ErrorFound Then Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Referral_Detail_Screen.htm")
    End Sub

End Class
End Namespace
