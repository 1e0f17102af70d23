' Holds one infant's admissions, loaded from the InfantAdmits rows for the infant's OrgID and
' PatientID in admit date and time order, with each row's model wrapped in an AdmissionData. The
' private mstInfantAdmits set builds those models when loading and supplies the new one for
' CreateAdmission. Each model's PostDelete event is routed to AdmissionDataDelete, which drops the
' matching wrapper, so the list follows deletions made through the models. Clearing the list
' reloads it from the database.
Imports System.ComponentModel
Namespace NNM
Public Class AdmissionList
    Inherits isoCollection(Of AdmissionData)
#Region "Data Members"
    Private WithEvents InfantAdmits As mstInfantAdmits
#End Region
#Region "Properties"
    Public ReadOnly Property Infant As NNMInfant
    Public ReadOnly Property FirstAdmission As AdmissionData
        Get
            If Count > 0 Then
                Return Items(0)
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property LastAdmission As AdmissionData
        Get
            If Count > 0 Then
                Return Items(Items.Count - 1)
            End If
            Return Nothing
        End Get
    End Property
    Default Public ReadOnly Property AdmissionAsOf(AsOfDate As Date) As AdmissionData
        Get
            If Count = 0 Then Return Nothing
            For Each ad As AdmissionData In Items
                ' Both bounds are inclusive and the first match in list order wins: admitted 1
                ' March and discharged 10 March matches 5 March and 10 March but not 11 March, and
                ' an admission with no discharge date matches any date from its admit onward.
                If AsOfDate >= ad.AdmitDateTime.Value And (Not ad.DischargeDate.HasValue OrElse AsOfDate <= ad.DischargeDateTime.Value) Then
                    Return ad
                End If
            Next
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property AdmissionById(AdmitID As Double) As AdmissionData
        Get
            If Count = 0 Then Return Nothing
            For Each ad As AdmissionData In Items
                ' Returns the first admission whose AdmitID equals the argument, or Nothing when
                ' none does.
                If ad.AdmitID = AdmitID Then Return ad
            Next
            Return Nothing
        End Get
    End Property
#End Region
#Region "Constructor"
    Public Sub New(Infant As NNMInfant)
        Me._Infant = Infant
        LoadModelset()
    End Sub
    Private Sub LoadModelset()

        Dim dt As DataTable = Nothing, da As Common.DbDataAdapter = Nothing
        ' The ORDER BY makes the loaded list chronological, so FirstAdmission is the earliest
        ' loaded admission and LastAdmission the latest.
        ICLADO.CreateDaAndFillDs(da, "SELECT * FROM InfantAdmits WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " ORDER BY AdmitDate, AdmitTime", GenericADO.DaCommands.dacAll, True, dt, Nothing, False)
        InfantAdmits = New mstInfantAdmits(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant, da, dt)
        For Each ad As AdmissionData.mdlInfantAdmit In InfantAdmits
            ' The handler is attached before the wrapper is added, so a later delete of this model
            ' finds and removes its wrapper.
            AddHandler ad.PostDelete, AddressOf AdmissionDataDelete
            Me.Add(New AdmissionData(ad))
        Next
    End Sub
    Private Sub AdmissionDataDelete(sender As Object, e As System.EventArgs)
        Dim ad As AdmissionData.mdlInfantAdmit = sender
        For Each iad As AdmissionData In Me
            ' Wrappers are matched by reference to the model that raised the event.
            If iad.InfantAdmitModel Is ad Then
                Me.Remove(iad)
                ' Leaving right after the removal keeps the loop from going on over the changed
                ' list.
                Exit For
            End If
        Next
    End Sub
    Private Class mstInfantAdmits
        Inherits mstPTDataBase
        Public Sub New(Cn As IDbConnection, App As GarvefenAppsEnum, UserID As String, Infant As IInfant, Da As Common.DbDataAdapter, Dt As DataTable)
            MyBase.New(Cn, App, UserID, Infant, Da, Dt)
        End Sub
        Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
            Return New AdmissionData.mdlInfantAdmit(Connection, ApplicationDB, UserID, CType(Infant, IInfant), DataAdapter, Dr, True)
        End Function

    End Class
#End Region
#Region "Methods"
    Public Function CreateAdmission() As AdmissionData
        Dim m As AdmissionData.mdlInfantAdmit = InfantAdmits.NewEntry()
        ' A new model is wired like the loaded ones; it is appended at the end and also becomes
        ' the infant's ActiveAdmission.
        AddHandler m.PostDelete, AddressOf AdmissionDataDelete
        Dim ad As New AdmissionData(m)
        Me.Add(ad)
        Infant.ActiveAdmission = ad
        Return ad
    End Function
#End Region
#Region "Base Class Overrides"
    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        ' Clearing rebuilds the model set and refills the list, so Clear leaves the current
        ' database rows rather than an empty list.
        InfantAdmits = Nothing
        LoadModelset()
    End Sub
#End Region
End Class
End Namespace
