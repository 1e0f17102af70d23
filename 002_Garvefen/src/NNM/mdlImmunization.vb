' Models infant immunization records and the collection that loads all of one infant's records.
' mstImmunizations builds a query on Immunizations2 filtered by the infant's OrgID and PatientID.
' MakeEntry wraps each returned row in an mdlImmunization through a ModelDataSeed. Each
' mdlImmunization registers itself for reminder fulfillment when constructed. It exposes a
' looked-up description through both a property and the default Field indexer, and checks its
' fields before deferring to the base commit validation.
#Region " Imports "

Imports System.Data
Imports System.Text

#End Region ' Imports

Namespace NNM

#Region " mdlImmunization Class "

Public Class mdlImmunization
  Inherits mdlPTDataBase

  Public Sub New(seed As ModelDataSeed)
    ' Column names are passed as strings, so renaming a column in Immunization requires updating
    ' this list too.
    MyBase.New(seed)

    ' Set up reminder fulfillment for immunizations.
    Reminders.ReminderEventSubscriber.AddReminderFulfillmentEventSubscriber(Me, "Immunization", "ImmunizationDescription", "ImmunizationCodeID", _
                                   "ReminderIDFullfilled", "UpdatedBY", "DataDate", "DataTime")

  End Sub

#Region " Fields "

#Region " Field("") Get/Set "

  ''' <summary>
  ''' Only the read of "ImmunizationDescription" is intercepted, matched case-insensitively through
  ''' ToLower, so indexer callers see the looked-up text; every other read, and every write
  ''' including one to that name, goes to the base.
  ''' </summary>
  Default Public Overrides Property Field(ByVal FieldName As String) As Object
    Get
      Select Case FieldName.ToLower
        Case "immunizationdescription" : Return ImmunizationDescription
        Case Else : Return MyBase.Field(FieldName)
      End Select
    End Get
    Set(ByVal Value As Object)
      MyBase.Field(FieldName) = Value
    End Set
  End Property


#End Region ' Field("") Get/Set

#End Region ' Fields

#Region " Custom Fields "

  ''' <summary>
  ''' The Static locals are per instance and cache the last code looked up. The query runs only when
  ''' ImmunizationCodeID differs from that cached code, so repeated reads for the same code return
  ''' Desc without touching the database.
  ''' </summary>
  Public ReadOnly Property ImmunizationDescription() As String
    Get
      Static Imm As String = ""
      Static Desc As String = ""
      If Imm <> FieldStr("ImmunizationCodeID") Then
        Dim sql As New Text.StringBuilder
        sql.AppendLine(" SELECT ImmunizationCodes.Description ")
        sql.AppendLine(" FROM   ImmunizationCodes ")
        sql.AppendLine(" WHERE  ImmunizationCodeID = " & SQLStr(FieldStr("ImmunizationCodeID")))
        ' The lookup joins the connection's current transaction. Imm is updated only after
        ' ExecScalar returns, so a failed query leaves the cache unchanged and the next read
        ' retries.
        Desc = DbStr(ExecScalar(Connection, sql.ToString, CnGetTransaction(Connection), False, 30))
        Imm = FieldStr("ImmunizationCodeID")
      End If
      Return Desc
    End Get
  End Property

#End Region ' Custom Fields

#Region " ValidateEntryForCommit "

  Public Overrides Function ValidateEntryForCommit() As Boolean
    ' Required fields are checked first because the date checks below combine DataDate and
    ' DataTime. Each failure calls SetError and returns at once, so at most one error is reported
    ' per call.
    If Not Validate_FieldIsRequired("DataDate", "Immunization Date") Then Return False
    If Not Validate_FieldIsRequired("DataTime", "Immunization Time") Then Return False
    If Not Validate_FieldIsRequired("ImmunizationCodeID", "Immunization Type") Then Return False

    Dim immDateTime As Date = DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
    ' The comparison uses the database server's clock rather than the local machine's.
    If immDateTime > SQLServerDateTime(Connection) Then
      SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    End If
    If immDateTime < Infant.BirthDateTime Then
      SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & ToStrISODateTimeFmt(Infant.BirthDateTime.Value) & ".", "DataDate")
      Return False
    End If
    ' The admit-time limit applies only to new uncommitted entries or interface mode, so an
    ' existing record dated before the active admission can still be saved.
    If IsNewAndUncommited OrElse IsInterfaceMode Then
      If immDateTime < Infant.ActiveAdmission.AdmitDateTime.Value Then
        SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & ToStrISODateTimeFmt(Infant.ActiveAdmission.AdmitDateTime.Value) & ".", "DataDate")
        Return False
      End If
    End If
    If Not Validate_FieldsAreUnique("An immunization of this type already exists for this date and time.", _
                                    "OrgID", "PatientID", "DataDate", "DataTime", "ImmunizationCodeID") Then Return False

    ' Amount and Units must be both blank or both filled; either one alone fails with the error
    ' placed on the missing field.
    If FieldStr("Amount") = "" AndAlso FieldStr("Units") <> "" Then
      SetError("Error Message", "Amount must have a value if Units are entered.", "Amount")
      Return False
    ElseIf FieldStr("Amount") <> "" AndAlso FieldStr("Units") = "" Then
      SetError("Error Message", "Units must have a value if Amount is entered.", "Units")
      Return False
    End If

    Return MyBase.ValidateEntryForCommit()

  End Function

#End Region ' ValidateEntryForCommit

End Class

#End Region ' mdlImmunization Class

#Region " mstImmunizations Class "

Public Class mstImmunizations
  Inherits mstPTDataBase

  Public Sub New(ByVal Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

    Dim sql As New Text.StringBuilder
    sql.AppendLine(" SELECT * ")
    sql.AppendLine(" FROM   Immunizations2")
    sql.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
    sql.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
    ' Sorting on DataDate plus DataTime puts the entries in chronological order.
    sql.AppendLine(" ORDER  BY DataDate + DataTime")
    Me.SelectQuery = sql.ToString
  End Sub

  Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
    ' Each row becomes an entry sharing the collection's infant and data adapter.
    Return New mdlImmunization(New ModelDataSeed(Infant, DataAdapter, Dr))
  End Function

End Class

#End Region ' mstImmunizations Class

End Namespace
