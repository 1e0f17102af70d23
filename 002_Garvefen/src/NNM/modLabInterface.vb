' Supports the lab interface screens of NNM. A button helper shows or hides a transfer-history
' button as the managed entity changes, and opens a viewer when the button is clicked. Two
' functions map a lab record's table to a specimen type and build an HL7 lab result report.
' GenerateReport keys every query on the record's session number, spec type, date, time and
' patient. It reads heading data from LabDataComplete, specimen details and testing lab addresses
' from LabDataSupplemental, and values from LabData joined with LabNames. It fills a
' Garvefen.HL7.LabResult and returns that object's report text.
Imports System.Windows.Forms
Imports Garvefen.GenericMessage
Imports Garvefen.HL7

Namespace NNM

Module modLabInterface

  Public Class ViewTransHist_BtnStrat
    Private _ctlMgr As NNMCtlManager
    Private _cmdViewTransferHist As Button
    ''' <summary>
    ''' The button's visibility is driven by the manager's AfterEntityChange event, and its click
    ''' opens the viewer for whatever entity is current at that moment.
    ''' </summary>
    Sub New(ctlMgr As NNMCtlManager, cmdViewTransferHist As Button)
      _ctlMgr = ctlMgr
      _cmdViewTransferHist = cmdViewTransferHist

      AddHandler _ctlMgr.AfterEntityChange, AddressOf ToggleViewTransferHist
      AddHandler _cmdViewTransferHist.Click, AddressOf cmdViewTransferHist_Click

    End Sub
    Private Sub cmdViewTransferHist_Click(sender As Object, e As EventArgs)
      Dim ent = DirectCast(_ctlMgr.Entity, mdlPTDataBase)
      Dim i As Flowsheet.frmInterfaceFileViewer
      ' A non-empty PrevSpecIDs adds the partial-history note to the viewer.
      If ent.FieldStr("PrevSpecIDs").Length > 0 Then
        Dim Infant = DirectCast(ent.Infant, NNMInfant)
        Dim msg = ParticalTransHistMsg(ent.FieldStr("PrevSpecIDs"))

        i = New Flowsheet.frmInterfaceFileViewer(Infant, msg, "Partial Transmission History")
      Else
        i = New Flowsheet.frmInterfaceFileViewer(DirectCast(ent.Infant, NNMInfant))
      End If
      ' LabToSpecType throws for tables it does not list, so this handler only works for entities
      ' from those lab tables.
      i.Text = "Lab Text for " & LabToSpecType(ent) & " " & ToStrISODateTimeFmt(NDDateTime.DateAndTime(ent.FieldDate("DataDate"), ent.FieldDate("DataTime")))
      ' The report is built with only transferred rows.
      i.txtMsg.Text = modLabInterface.GenerateReport(ent, True)
      i.ShowDialog()
      ' The form is disposed after the modal dialog closes.
      i.Dispose()
    End Sub


    Private Sub ToggleViewTransferHist(sender As Object, e As EventArgs)
      Dim ctlmgr = DirectCast(sender, NNMCtlManager)
      If ctlmgr.Entity IsNot Nothing Then
        ' The button is shown only when there is a current entity whose HL7SessionNum is
        ' non-empty; a missing entity or a blank session number hides it.
        If ctlmgr.Entity.FieldStr("HL7SessionNum").Length > 0 Then
          _cmdViewTransferHist.Visible = True
        Else
          _cmdViewTransferHist.Visible = False
        End If
      Else
        _cmdViewTransferHist.Visible = False
      End If
    End Sub
  End Class


  Public Function ParticalTransHistMsg(ByRef SpecIDs As String) As String
    Dim sb As New Text.StringBuilder
    sb.AppendLine("NOTE: Some values have been changed as the result of receiving a new transaction from the labs interface.")
    sb.AppendLine("However, since the new transaction had a different Specimen ID, the prior transfer history is not available from this screen.")
    ' Prior IDs are stored separated by Chr(182). For example, "A" & Chr(182) & "B" is listed as
    ' "A, B". The ByRef argument is not modified.
    sb.AppendLine("The prior Specimen ID(s) are: " & Replace(SpecIDs, Chr(182), ", ") & ".   Use the Transfer Labs Results screen to view the history of the prior Specimen ID(s).")

    ParticalTransHistMsg = sb.ToString
  End Function


  Public Function LabToSpecType(ByVal mdl As mdlPTDataBase) As String

    ' Matching is case-insensitive on the table name. An unlisted table raises ArgumentException
    ' rather than returning a default.
    Select Case mdl.TableName.ToLower
      Case "bili" : LabToSpecType = "Bilirubin"
      Case "cbc" : LabToSpecType = "CBC"
      Case "drugscreen" : LabToSpecType = "Drug Screen"
      Case "lfts" : LabToSpecType = "Liver Function Test"
      Case "medlevel" : LabToSpecType = "MedLevel"
      Case "neoprofile" : LabToSpecType = "Neo Profile"
      Case "nrsbloodgases" : LabToSpecType = "Blood Gas"
      Case "specialexam" : LabToSpecType = "Special Lab"
      Case "urinalysis" : LabToSpecType = "Urinalysis"
      Case Else : Throw New ArgumentException(mdl.TableName & " is not a known Lab Interface Spec Type.  (It might need to be added to LabToSpecType).")
    End Select

  End Function


  Public Function GenerateReport(ByVal mdl As mdlPTDataBase, ByVal ShowOnlyTransfered As Boolean) As String

    Dim sessionNum = mdl.FieldStr("HL7SessionNum")
    Dim SpecType = LabToSpecType(mdl)
    Dim LabDate = mdl.FieldDate("DataDate")
    Dim LabTime = mdl.FieldDate("DataTime")
    Dim PatientID = mdl.Infant.PatientID


    ' The cast requires the record's infant to be an NNMInfant.
    Dim NNMInf = DirectCast(mdl.Infant, NNMInfant)


    Dim sql As String

    Dim HL7Rpt As New Garvefen.HL7.LabResult
    HL7Rpt.AlwaysShowMCID = NNMConfig.NNMConfigItem("GarvefenLabAlwaysShowMCID")
    ' begin heading data
    sql = "Select * from LabDataComplete " _
        & "WHERE SessionNum = " & SQLStr(sessionNum) _
        & "   AND SpecType = " & SQLStr(SpecType) _
        & "   And LabDate = " & SQLDate(LabDate, True) _
        & "   AND LabTime = " & SQLTime(LabTime, True) _
        & "   AND PatientID = " & PatientID

    Dim dtInfo As DataTable = Nothing
    CreateAndFillDt(sql, dtInfo, Nothing)
    ' With no heading row, a readable error block listing the lookup keys is returned instead of
    ' throwing, and the remaining queries are skipped.
    If dtInfo.Rows.Count = 0 Then
      GenerateReport = "##ERROR##" & vbCrLf _
                      & "COULD NOT FIND DATA FOR:" & vbCrLf & vbCrLf _
                      & "Specimen ID: " & sessionNum & vbCrLf _
                      & "SpecType " & SpecType & vbCrLf _
                      & "LabDate: " & LabDate & vbCrLf _
                      & "LabTime: " & LabTime & vbCrLf _
                      & "PatientID: " & PatientID & vbCrLf
      Exit Function
    End If

    Dim drInfo As DataRow = dtInfo.Rows(0)
    HL7Rpt.AppMedRecNum = NNMInf.MedicalRecordNumber
    ' The account number overrides AppHospitalID only when it is non-empty.
    If NNMInf.ActiveAdmission.AccountNumber.Length > 0 Then HL7Rpt.AppHospitalID = NNMInf.ActiveAdmission.AccountNumber
    ' The transmitted MRN and hospital ID are copied only when present, so DBNull never reaches
    ' DbStr here.
    If Not IsDBNull(drInfo("MedRecID")) Then HL7Rpt.TransMedRecNum = DbStr(drInfo("MedRecID"))
    If Not IsDBNull(drInfo("HospitalID")) Then HL7Rpt.TransHospitalID = DbStr(drInfo("HospitalID"))

    HL7Rpt.AppName = "Neonatal Notes Manager"
    HL7Rpt.PatientName = NNMInf.FullName & " " & NNMInf.GenderCodeID
    HL7Rpt.MedRecIDLabel = "MRN"
    HL7Rpt.HospitalIDLabel = "Account Num"
    HL7Rpt.HidePatientIDs = False
    HL7Rpt.SpecimenType = SpecType
    HL7Rpt.SpecimenID = sessionNum
    HL7Rpt.LabDateTime = Format(LabDate, "MM/dd/yyyy") & "  " & Format(LabTime, "HH:mm")
    ' The config flag decides whether the first-viewed date and time appear. When shown, the date
    ' and time columns are formatted separately and joined with two spaces.
    If NNMConfig.NNMConfigItem("GarvefenShowFirstViewedDate") Then
      HL7Rpt.ShowFirstViewedDate = True
      HL7Rpt.FirstViewedDateTime = Format(drInfo("FirstViewedDate"), "MM/dd/yyyy") & "  " & Format(drInfo("FirstViewedTime"), "HH:mm:ss")
    Else
      HL7Rpt.ShowFirstViewedDate = False
    End If

    ' Taking top 1 by descending SuppID uses only the highest-numbered supplemental row for the
    ' session and patient.
    sql = "SELECT top 1 * FROM LabDataSupplemental"
    sql = sql & " WHERE LabDataSupplemental.SessionNum = " & SQLStr(sessionNum)
    sql = sql & " AND LabDataSupplemental.PatientID = " & SQLInt(PatientID)
    sql = sql & " ORDER BY SuppID desc"

    Dim dtSupp1InfoSingle As DataTable = Nothing
    CreateAndFillDt(sql, dtSupp1InfoSingle, Nothing)
    If dtSupp1InfoSingle.Rows.Count > 0 Then
      Dim drInfoSingle As DataRow = dtSupp1InfoSingle.Rows(0)
      HL7Rpt.SpecimenCollectDate = DbStr(drInfoSingle("SpecimenCollectDate"))
      HL7Rpt.SpecimenSource = DbStr(drInfoSingle("SpecimenSource"))
      HL7Rpt.ReportReleaseDate = DbStr(drInfoSingle("ReportReleaseDate"))
      HL7Rpt.PhysicianName = DbStr(drInfoSingle("PhysicianName"))
      HL7Rpt.Comments = DbStr(drInfoSingle("Comments"))

    End If

    ' DISTINCT collapses repeated address rows, so each distinct testing-lab combination is added
    ' once. A session with no supplemental rows adds no addresses.
    sql = "SELECT DISTINCT TestingLabName, TestingLabMnemonic, TestingLabAddress1, TestingLabAddress2, TestingLabCity, TestingLabState, TestingLabZip, TestingLabPhone FROM LabDataSupplemental"
    sql = sql & " WHERE LabDataSupplemental.SessionNum = " & SQLStr(sessionNum)
    sql = sql & " AND LabDataSupplemental.PatientID = " & SQLInt(PatientID)

    Dim dtSupp2Lab As DataTable = Nothing
    CreateAndFillDt(sql, dtSupp2Lab, Nothing)
    For Each drLabAddress As DataRow In dtSupp2Lab.Rows()
      HL7Rpt.AddLabAddress(DbStr(drLabAddress("TestingLabMnemonic")), DbStr(drLabAddress("TestingLabName")), _
      DbStr(drLabAddress("TestingLabAddress1")), DbStr(drLabAddress("TestingLabAddress2")), DbStr(drLabAddress("TestingLabCity")), DbStr(drLabAddress("TestingLabState")), DbStr(drLabAddress("TestingLabZip")), DbStr(drLabAddress("TestingLabPhone")))

    Next
    ' end heading data


    sql = "SELECT LabDataID, LabDate, LabTime, SessionNum,LabData.MessageControlID, LabData.DateTimeReceived,"
    sql = sql & " LabNames.LabType, LabName, LabNames.LabTable, LabDescr,"
    sql = sql & " Result, Units, AbnormalFlags, ReferenceRange, PerformingLabMnemonic, ResultStatus, LabData.Comments, SortOrder"
    sql = sql & " FROM LabData INNER JOIN LabNames"
    sql = sql & " ON LabData.LabType = LabNames.LabType"
    sql = sql & " AND LabData.LabTable = LabNames.LabTable "
    ' These are the same key conditions as the heading query, so values match the heading row that
    ' was found.
    sql = sql & " WHERE SessionNum = " & SQLStr(sessionNum) _
              & "   AND SpecType = " & SQLStr(SpecType) _
              & "   And LabDate = " & SQLDate(LabDate, True) _
              & "   AND LabTime = " & SQLTime(LabTime, True) _
              & "   AND PatientID = " & PatientID

    If ShowOnlyTransfered Then
      ' When ShowOnlyTransfered is set, only rows whose Reviewed value is 2 are included.
      sql = sql & " AND Reviewed = " & 2
    End If

    sql = sql & " ORDER BY  LabDataID ASC"


    Dim dtLabInfo As DataTable = Nothing
    CreateAndFillDt(sql, dtLabInfo, Nothing)
    For Each dr As DataRow In dtLabInfo.Rows()
      Dim s As String = DbStr(dr("LabDescr"))
      ' A blank LabDescr falls back to the LabType code so every value still gets a label.
      If s = "" Then s = DbStr(dr("LabType"))

      HL7Rpt.ValuesCollection.AddLabValue(s, DbStr(dr("Result")), DbStr(dr("Units")), _
                            DbStr(dr("AbnormalFlags")), DbStr(dr("ReferenceRange")), _
                          DbStr(dr("ResultStatus")), DbStr(dr("PerformingLabMnemonic")), DbStr(dr("MessageControlID")), DbStr(dr("DateTimeReceived")), DbStr(dr("Comments")))
    Next


    GenerateReport = HL7Rpt.GenerateReport


  End Function

End Module
End Namespace
