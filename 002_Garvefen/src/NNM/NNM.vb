' Loads and validates the information control events recorded for an infant's active admission.
' mstInfoControlEvents builds a SELECT over InformationEvents, filtered to the infant's
' organisation, patient and active admission. Its MakeEntry turns each returned row into an
' mdlInfoControlEvents. Each of those shares the master's infant and DataAdapter through a
' ModelDataSeed. Before commit, each entry runs ValidateEntryForCommit, and its Field setter
' adjusts the Status value as it is written.
#Region "Imports"
Imports System.Data.SqlClient
Imports GarveFen.ICL.Security
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Chart
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Text
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing.Printing
Imports GarveFen.Analytics.Models
#End Region
Namespace NNM
#Region "mdlXXXX records for master attached records - Use the mstBase Template"
Public Class mdlInfoControlEvents
  Inherits mdlPTDataBase
  Sub New(ByVal seed As ModelDataSeed)
    MyBase.New(seed)
  End Sub
  ''' <summary>
  ''' Checks run in a fixed order and stop at the first failure. Each failing custom check calls
  ''' SetError with the offending field name and returns False, so only one error is reported per
  ''' attempt.
  ''' </summary>
  Public Overrides Function ValidateEntryForCommit() As Boolean
    If Not MyBase.ValidateEntryForCommit OrElse Not Validate_FieldIsRequired("DataDate", "Event Date") OrElse Not Validate_FieldIsRequired("DataTime", "Event Time") OrElse Not Validate_FieldIsRequired("EventID", "Information Control Event") Then
      Return False
    End If
    ' The event type is compared in lower case, so "Amendment" or "AMENDMENT" also triggers the
    ' extra amendment rules.
    If GenericADO.DbStr(Me("EventID")).ToLower = "amendment" Then
      If Not Validate_FieldIsRequired("AmendmentText", "Amendment Text") Then Return False
      If Not Validate_FieldIsRequired("RequestedBy", "Requested By") Then Return False
      If Not Validate_FieldIsRequired("Status", "Status") Then Return False
      ' An accepted or denied amendment needs a determiner, a date and a time. These are checked
      ' one after another, so the error names the first missing field in that order.
      If GenericADO.DbStr(Me("Status")).ToLower = "denied" OrElse GenericADO.DbStr(Me("Status")).ToLower = "accepted" Then
        If GenericADO.DbStr(Me("StatusDeterminedBy")) = "" Then
          SetError("Error Message", "If the Amendment contains either an 'Accepted' or 'Denied' status, then the 'Status Determined By' field must be entered.", "StatusDeterminedBy")
          Return False
        End If
      End If
      If GenericADO.DbStr(Me("Status")).ToLower = "denied" OrElse GenericADO.DbStr(Me("Status")).ToLower = "accepted" Then
        If GenericADO.DbStr(Me("StatusDeterminedDate")) = "" Then
          SetError("Error Message", "If the Amendment contains either an 'Accepted' or 'Denied' status, then the 'Determined Date' field must be entered.", "StatusDeterminedDate")
          Return False
        End If
      End If
      If GenericADO.DbStr(Me("Status")).ToLower = "denied" OrElse GenericADO.DbStr(Me("Status")).ToLower = "accepted" Then
        If GenericADO.DbStr(Me("StatusDeterminedTime")) = "" Then
          SetError("Error Message", "If the Amendment contains either an 'Accepted' or 'Denied' status, then the 'Determined Time' field must be entered.", "StatusDeterminedTime")
          Return False
        End If
      End If
      ' The status moment must lie between the event moment and the SQL Server clock. Example:
      ' event 2:00 PM and status 1:30 PM on the same date gives a status earlier than the event,
      ' so it is rejected on StatusDeterminedDate.
      If GenericADO.DbStr(Me("StatusDeterminedDate")) <> "" And GenericADO.DbStr(Me("StatusDeterminedTime")) <> "" Then
        Dim CURRENTSQLDATETIME As Date = ICLADO.SQLServerDateTime
        Dim StatusDeterminedDateTime As Date = GenericADO.DbDateTimeCombine(Me("StatusDeterminedDate"), Me("StatusDeterminedTime"))
        Dim DataDateTime As Date = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
        If StatusDeterminedDateTime > CURRENTSQLDATETIME Then
          SetError("Error Message", "Status date/time cannot be in the future.", "StatusDeterminedDate")
          Return False
        End If
        If StatusDeterminedDateTime < DataDateTime Then
          SetError("Error Message", "Status date/time cannot be prior to the event date/time.", "StatusDeterminedDate")
          Return False
        End If
      End If
      ' This staff check runs for every amendment, whatever its status.
      If Not Validate_FieldCodeIsActive("StatusDeterminedBy", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Status Determined by Staff ID", "") Then Return False
    End If

    ' These rules apply to every event type. The entry may not be later than the server time read
    ' through Connection, nor earlier than the infant's birth.
    Dim DataDateTime1 As Date = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
    If DataDateTime1 > GenericADO.SQLServerDateTime(Connection) Then
      SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    ElseIf GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
      SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
      Return False
    Else
      ' The admit date check is limited to new, uncommitted entries or interface mode. Edits to
      ' committed entries therefore skip it.
      If IsNewAndUncommited OrElse IsInterfaceMode Then
        Dim DataDateTime As Date = GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime"))
        If DataDateTime < Infant.ActiveAdmission.AdmitDateTime.Value Then
          SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
          Return False
        End If

      End If
      ' Uniqueness is keyed on organisation, patient, admission, date and time. It is reached only
      ' after all the date checks have passed.
      If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then Return False
    End If

    Return True
  End Function
  ''' <summary>
  ''' Reads pass straight to the base. On write, a DBNull Status is stored as a single space, so a
  ''' cleared status reads back as " ". Every other field is stored unchanged.
  ''' </summary>
  Default Public Overrides Property Field(ByVal FieldName As String) As Object
    Get
      Return MyBase.Field(FieldName)
    End Get
    Set(ByVal value As Object)
      Select Case FieldName.ToLower
        Case "status"
          If IsDBNull(value) Then
            MyBase.Field(FieldName) = " "
          Else
            MyBase.Field(FieldName) = value
          End If
        Case Else
          MyBase.Field(FieldName) = value
      End Select
    End Set
  End Property
End Class
#End Region

#Region "mstXXXX Master records for master attached records - Use the mstBase Template"
Public Class mstInfoControlEvents
  Inherits mstPTDataBase
  Public Sub New(ByVal Infant As NNMInfant)
    ' The base receives a connection, the NNM application code, the current user's staff ID and
    ' the infant. Me.Infant is therefore available to the query below.
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, CType(Infant, IInfant))

    ' Assign Select SQL
    '------------------
    Dim sql As New System.Text.StringBuilder
    sql.AppendLine(" SELECT * ")
    sql.AppendLine(" FROM InformationEvents")
    ' Rows are limited to the infant's organisation, patient and active admission, with values
    ' formatted by SQLStr and SQLInt. They are ordered by the expression DataDate + DataTime.
    sql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
    sql.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
    sql.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    sql.AppendLine(" ORDER  BY DataDate + DataTime")
    SelectQuery = sql.ToString
  End Sub
  ''' <summary>
  ''' Each row becomes an entry that shares the infant and this master's DataAdapter.
  ''' </summary>
  Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
    Return New mdlInfoControlEvents(New ModelDataSeed(Infant, DataAdapter, Dr))
  End Function
End Class
#End Region

End Namespace
