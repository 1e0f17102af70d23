' Represents one tracheal aspirate culture entry for an infant. The constructor attaches the
' entry's result rows as a child table. Validation checks the drawn date/time before a save is
' allowed. On commit, the entry's pathogen descriptions are gathered into a sorted,
' comma-separated summary that is stored before the base class saves.
Namespace NNM
Public Class mdlTrachCulture
  Inherits mdlPTDataBase

  Public Sub New(DataSeed As ModelDataSeed)
    MyBase.New(DataSeed)
    ' Loads only the result rows whose TrachealAspirateCultureID equals this entry's ID, names
    ' TrachealAspirateCultureResultsID as the manual ID column, and turns auditing off for this
    ' child table.
    AddCustomField_DataTable("dtResults", "select * from TrachealAspirateCultureResults where TrachealAspirateCultureID = " & DbInt(Me("TrachealAspirateCultureID"))).SetManualIDCol("TrachealAspirateCultureResultsID").AddCopyFwd("TrachealAspirateCultureID").SkipAuditing = True
  End Sub

  Public Overrides Function ValidateEntryForCommit() As Boolean
    If Not MyBase.ValidateEntryForCommit() Then Return False

    If Not Validate_FieldIsRequired("DataDate", "Date Drawn") Then Return False
    If Not Validate_FieldIsRequired("DataTime", "Time Drawn") Then Return False

    ' The drawn date/time is compared with the database server's clock, not the local machine's
    ' clock.
    If FieldDateTime("DataDate", "DataTime") > SQLServerDateTime(Connection) Then
      SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
      Return False
    End If

    If FieldDateTime("DataDate", "DataTime") < Infant.BirthDateTime Then
      SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
      Return False
    End If

    If Not Infant.ActiveAdmission Is Nothing Then
      If FieldDateTime("DataDate", "DataTime") < Infant.ActiveAdmission.AdmitDateTime Then
        ' This check is only a warning. Answering Yes lets validation continue, while No cancels
        ' the save and points the error at DataDate.
        If InquirePrompt("Date/Time is prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".  Do you want to proceed anyway?", "Error Message", MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
          SetError("Save Canceled.")
          Err.FieldName = "DataDate"
          Return False
        End If
      End If
    End If

    ' A duplicate means another culture with the same OrgId, PatientID, date and time.
    If Not Validate_FieldsAreUnique("A Trach culture already exists for this date/time", New String() {"OrgId", "PatientID", "dataDate", "dataTime"}) Then Return False

    Return True
  End Function


  Private Sub CreateResultSummary()
    Dim rs As String
    rs = ""
    Dim dtResults As DataTable = Me("dtResults")
    Dim dtPathogens As DataTable = Nothing
    CreateAndFillDt("SELECT * FROM Pathogens", dtPathogens)
    ' The SortedSet drops duplicates and orders the names, so results naming B, A and B become "A,
    ' B".
    Dim sortedPathogens As New SortedSet(Of String)

    For Each dr As DataRow In dtResults.Rows
      ' Deleted rows are skipped because reading their fields would throw.
      If dr.RowState = DataRowState.Deleted Then Continue For
      ' Looks up the pathogen's Description by taking the first Pathogens row with a matching
      ' PathogenID.
      Dim P As String = DbStr(dtPathogens.Select("PathogenID=" & SQLStr(dr("PathogenID")))(0)("Description"))
      sortedPathogens.Add(P)
    Next


    For Each s As String In sortedPathogens
      rs = CCM(rs, s, ", ")
    Next


    Me("ResultSummary") = rs
  End Sub

  Public Overrides Function Commit() As Boolean
    ' The summary is rebuilt before the base commit so that the saved ResultSummary matches the
    ' current result rows.
    CreateResultSummary()
    Return MyBase.Commit()
  End Function


End Class
End Namespace
