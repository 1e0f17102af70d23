' Represents blood culture entries for an infant and the list that loads them. mstBloodCulture
' selects the infant's cultures for the current admission and wraps each row in an mdlBloodCulture
' through MakeEntry. Each entry loads its own result rows as a child table and checks its drawn
' date/time before saving. On commit it rebuilds a sorted, de-duplicated pathogen summary from
' those results.
Imports System.Windows.Forms

Namespace NNM

Public Class mdlBloodCulture
  Inherits mdlPTDataBase

  Public Sub New(DataSeed As ModelDataSeed)
    MyBase.New(DataSeed)
    ' The results query is built once, from this entry's BloodCultureID, when the model is
    ' created. Auditing is turned off for this child table.
    AddCustomField_DataTable("dtResults",
                             "select * from BloodCultureResults where BloodCultureID = " & GenericADO.DbInt(Me("BloodCultureID"))
                            ).AddCopyFwd("BloodCultureID").SetManualIDCol("BloodCultureResultsID").SkipAuditing = True
  End Sub

  ''' <summary>
  ''' Checks run in order and stop at the first failure. Each failing check leaves its message on
  ''' the entry, and most also point to DataDate.
  ''' </summary>
  Public Overrides Function ValidateEntryForCommit() As Boolean
    If Not MyBase.ValidateEntryForCommit Then Return False

    '-- Date Drawn
    If Not Validate_FieldIsRequired("DataDate", "Date Drawn") Then Return False

    '-- Time Drawn
    If Not Validate_FieldIsRequired("DataTime", "Time Drawn") Then Return False

    '-- Don't want future date
    If FieldDateTime("DataDate", "DataTime") > GenericADO.SQLServerDateTime(Connection) Then
      SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    End If

    '-- Don't want date < birthdate.
    If FieldDateTime("DataDate", "DataTime") < Infant.BirthDateTime Then
      SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & CType(Infant.BirthDateTime, Date).ToStrISODateTimeFmt & ".", "DataDate")
      Return False
    End If

    '-- If there is an active admission, the combined date/time should not be before the admit date/time
    If Infant.ActiveAdmission IsNot Nothing Then
      If FieldDateTime("DataDate", "DataTime") < Infant.ActiveAdmission.AdmitDateTime Then
        ' This is a warning, not a hard rule: answering Yes lets the save go ahead, and only No
        ' cancels it.
        If InquirePrompt("Date/Time is prior to the admit date/time, which is: " & CType(Infant.ActiveAdmission.AdmitDateTime, Date).ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, DialogResult.Yes) = DialogResult.No Then
          SetError("Save Canceled.") : Err.FieldName = "DataDate" : Return False
        End If
      End If
    End If

    '-- Date/time must be unique
    If Not Validate_FieldsAreUnique("A blood culture already exists for this date/time",
                                    "OrgId", "PatientID", "DataDate", "DataTime") Then Return False

    Return True
  End Function

#Region "Reset result summary"
  ''' <summary>
  ''' Each result's PathogenID is looked up in Pathogens to get its Description. The SortedSet sorts
  ''' the names and drops repeats, so results Staph, E. coli, Staph become "E. coli, Staph".
  ''' </summary>
  Private Sub CreateResultSummary()
    Dim ResultSummary As String = ""

    Dim dt As DataTable = Me("dtResults")

    Dim dtPath As DataTable = Nothing
    ICLADO.CreateAndFillDt("SELECT * FROM Pathogens", dtPath, Nothing)
    Dim pathogens As New SortedSet(Of String)

    For Each dr As DataRow In dt.Rows
      ' Rows marked deleted are skipped, since ADO.NET will not read the current values of a
      ' deleted row.
      If dr.RowState <> DataRowState.Deleted Then
        Dim Pathogen As String = GenericADO.DbStr(dtPath.Select("PathogenID=" & GenericADO.SQLStr(dr("PathogenID")))(0)("Description"))
        pathogens.Add(Pathogen)
      End If
    Next

    ' Add pathogens to summary in alphabetical order
    For Each Pathogen As String In pathogens
      ResultSummary = CCM(ResultSummary, Pathogen, ", ")
    Next

    Me("ResultSummary") = ResultSummary
  End Sub

  ''' <summary>
  ''' The summary is rebuilt before the base commit so the stored value matches the saved results.
  ''' </summary>
  Public Overrides Function Commit() As Boolean
    ' Update the display summary before committing to the DB
    CreateResultSummary()
    Return MyBase.Commit
  End Function
#End Region

  End Class

Public Class mstBloodCulture
  Inherits mstPTDataBase

  Public Sub New(Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
    Dim sb As New Text.StringBuilder
    sb.AppendLine(" SELECT * ")
    sb.AppendLine(" FROM BloodCulture")
    sb.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
    sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
    ' Only the active admission's cultures are listed, so the infant must have an active admission
    ' when the list is built.
    sb.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    ' Adding the date and time columns sorts the entries by drawn date/time.
    sb.AppendLine(" ORDER  BY DataDate + DataTime")
    Me.SelectQuery = sb.ToString
  End Sub

  ''' <summary>
  ''' Each row becomes a model that shares this list's infant and data adapter.
  ''' </summary>
  Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
    Return New mdlBloodCulture(New ModelDataSeed(Me.Infant, DataAdapter, Dr))
  End Function
End Class

End Namespace
