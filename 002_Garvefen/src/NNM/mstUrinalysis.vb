Imports System.Data.SqlClient    
Imports System.String

Imports Garvefen.ModelDataBaseClasses
Imports Garvefen.NNM
Imports Garvefen.Extensions
Namespace NNM

  ''' <summary>
  ''' Holds one Urinalysis row, created by mstUrinalysis.MakeEntry, and adds the rules checked
  ''' before commit and how null values are stored.
  ''' </summary>
  Public Class mdlUrinalysis
    Inherits mdlPTDataBase

    Sub New(ByVal seed As ModelDataSeed)
      MyBase.New(seed)
    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns As System.Collections.Specialized.StringDictionary
      Get
        ' Audit output shows the labtext column as "Comments".
        Return New Collections.Specialized.StringDictionary From {{"labtext", "Comments"}}
      End Get
    End Property
    ''' <summary>
    ''' Returns False with an error set on the first failed check. The required-field checks come
    ''' before any check that combines DataDate and DataTime, so the combined value is never built
    ''' from a missing part.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean


      ' Checks stop at the first failure, so only one error is set per attempt.
      If Not MyBase.ValidateEntryForCommit() Then
        Return False

      ElseIf Not Validate_FieldIsRequired("DataDate", "Exam Date") Then
        Return False

      ElseIf Not Validate_FieldIsRequired("DataTime", "Exam Time") Then
        Return False

      ElseIf GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Connection) Then
        SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
        Return False

      ElseIf GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
        SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " + Infant.BirthDateTime.Value.ToStrISODateTimeFmt + ".", "DataDate")
        Return False

      ElseIf (IsNewAndUncommited OrElse IsInterfaceMode) AndAlso (GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value) Then
        SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " + Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt + ".", "DataDate")
        Return False

      Else
        ' Uniqueness is scoped to one organisation, patient and admission, so the same date and
        ' time may recur in another admission.
        If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", New String() {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"}) Then
          Return False
        End If
        Return True
      End If

    End Function

    ''' <summary>
    ''' Reads pass through to the base class unchanged. Only assignments are intercepted.
    ''' </summary>
    Default Public Overrides Property Field(ByVal FieldName As String) As Object
      Get
        Return MyBase.Field(FieldName)
      End Get
      Set(ByVal value As Object)
        ' Field names are matched in lowercase, so setting "Protein" to DBNull stores an empty
        ' string.
        Select Case FieldName.ToLower
          ' For these fields a DBNull is stored as an empty string, while other fields keep
          ' DBNull.
          Case "cast", "protein", "bacteria", "nitrite", "casttype", "leucocyte"
            If IsDBNull(value) Then
              MyBase.Field(FieldName) = ""
            Else
              MyBase.Field(FieldName) = value
            End If
          Case Else
            MyBase.Field(FieldName) = value
        End Select
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Loads every Urinalysis row for the infant's active admission and wraps each row as an
  ''' mdlUrinalysis entry.
  ''' </summary>
  Public Class mstUrinalysis
    Inherits mstPTDataBase

    Sub New(ByVal Infant As NNMInfant)
      MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

      Dim Sql As New Text.StringBuilder
      Sql.AppendLine(" SELECT * ")
      Sql.AppendLine(" FROM Urinalysis")
      ' The organisation, patient and admission values are read from Infant once, at construction.
      ' The query stays tied to the admission that was active when the list was created.
      Sql.AppendLine(" WHERE  OrgID = " + GenericADO.SQLStr(Me.Infant.OrgID))
      Sql.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
      Sql.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
      ' Sorting on the combined date and time orders same-day entries by time.
      Sql.AppendLine(" ORDER  BY DataDate + DataTime")
      ' SelectQuery is assigned only after MyBase.New has run.
      SelectQuery = Sql.ToString

    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
      ' Each entry gets the list's own DataAdapter, so all entries from one list share that
      ' adapter.
      Return New mdlUrinalysis(New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function

  End Class

End Namespace
