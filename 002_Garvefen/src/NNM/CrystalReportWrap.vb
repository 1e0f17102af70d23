' Exposes one CrystalReport instance to COM clients. The instance is held in the private Report
' field, and almost every member simply forwards to it. Load must run first, because Report stays
' Nothing until then. Exceptions from forwarded calls are passed to GenericErrorPrompt instead of
' being rethrown, and the method then returns its type default, Nothing, or String.Empty;
' DidExport, DidPrint and DidPreview are the exceptions to this. Members that need a patient take
' the infant currently held by modFormWrapper.GetInfant at the moment of the call.
' CallStandardReportFullParams does not use Report: it loads its own report, temporarily switches
' the current infant, fills formula fields and previews the report, then restores the previous
' infant.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms.Application

Namespace NNM
''' <summary>
''' AutoDual generates a dual class interface, so COM clients can reach the public members below
''' either early-bound or through late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CrystalReportWrap
	'================================================================
	' class to wrap around the CrystalReport class, as we can't pass enums
	' to a VB6 dll
	'================================================================
	' Local copy of crystal report
	Private Report As CrystalReport
	
	
	''' <summary>
	''' The constructor leaves Report unset, so any member called before Load hits a
	''' NullReferenceException; that exception is prompted here, or reaches the caller in the Did*
	''' methods.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

    Public Sub ClearError()
        Try
            '==========================================================
            ' Method: ClearError
            '==========================================================
            Report.ClearError()
        Catch ex As Exception
            ' Exceptions are shown through GenericErrorPrompt and swallowed, so a COM caller never
            ' sees a failure from this method.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Function GetError() As String
        Try
            '==========================================================
            ' Method: GetError
            '==========================================================
            GetError = Report.ErrorMsg
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            ' After the prompt the caller gets Nothing, not String.Empty as
            ' GetOptionalFormulaField and GetAllFormulaFields return.
            Return Nothing
        End Try
    End Function

    Public Function HasError() As Boolean
        Try
            '==========================================================
            ' Method: HasError
            '==========================================================
            Return Report.HasError
        Catch ex As Exception
            ' No Return follows the prompt, so the function falls through with its default value,
            ' False.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    ''' <summary>
    ''' Each call discards the previous report object, so formula fields, titles, selection formulas
    ''' and audit settings set before reloading do not carry over to the new one.
    ''' </summary>
    Public Function Load(ByVal FileName As String) As Boolean
        Try
            '==========================================================
            ' Method: Load
            '==========================================================
            Report = Nothing
            ' Report is cleared first, so if construction throws, Report is left as Nothing rather
            ' than the old report; the function then returns False.
            Report = New CrystalReport
            Return Report.Load(FileName)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

Public Sub ResetFormulaFields()
	Try
		'==========================================================
		' Method: ResetFormulaFields
		'==========================================================
        Report.ResetFormulaFields()
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Sub ResetAllParameters()
	Try
		'==========================================================
		' Method: ResetAllParameters
		'==========================================================
        Report.ResetAllParameters()
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Sub SetRecordSelectionFormula(ByVal value As String)
	Try
		'==========================================================
		' Method: SetRecordSelectionFormula
		'==========================================================
        Report.SetRecordSelectionFormula(value)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Function GetRecordSelectionFormula() As String
	Try
		'==========================================================
		' Method: GetRecordSelectionFormula
		'==========================================================
        GetRecordSelectionFormula = Report.GetRecordSelectionFormula
    Catch ex As Exception
      GenericErrorPrompt(ex, "", True, False)
      Return Nothing
	End Try
End Function

Public Sub SetTitle(ByVal value As String)
	Try
		'==========================================================
		' Method: SetTitle
		'==========================================================
        Report.SetTitle(value)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Sub SetReportComments(ByVal value As String)
	Try
		'==========================================================
		' Method: SetReportComments
		'==========================================================
        Report.SetReportComments(value)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Sub SetFormulaField(ByVal FieldName As String, ByVal Value As String)
	Try
		'==========================================================
		' Method: SetFormulaField
		'==========================================================
        Report.SetFormulaField(FieldName, Value)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

''' <summary>
''' Passes the Date value straight to Report.SetFormulaField without formatting it here, giving COM
''' callers a separate entry point for date values.
''' </summary>
Public Sub SetFormulaFieldDate(ByVal FieldName As String, ByVal Value As Date)
	Try
		Report.SetFormulaField(FieldName, Value)
    Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
    End Try
End Sub

''' <summary>
''' Returns the result from Report, or the default False after an exception has been prompted.
''' </summary>
Public Function SetOptionalFormulaField(ByVal FieldName As String, ByVal Value As String) As Boolean
	Try
        Return Report.SetOptionalFormulaField(FieldName, Value)
    Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
    End Try
End Function

Public Function SetOptionalFormulaFieldDate(ByVal FieldName As String, ByVal Value As Date) As Boolean
	Try
        Return Report.SetOptionalFormulaField(FieldName, Value)
    Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
    End Try
End Function

''' <summary>
''' Returns Report's result for the named subreport, or False if an exception is prompted.
''' </summary>
Public Function SetOptionalFormulaFieldForSubreport(ByVal SubreportName As String, ByVal FieldName As String, ByVal Value As String) As Boolean
	Try
		'==========================================================
		' Method: SetOptionalFormulaFieldForSubreport
		'==========================================================
        Return Report.SetOptionalFormulaFieldForSubreport(SubreportName, FieldName, Value)
    Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
    End Try
End Function

Public Function SetRecordSelectionFormulaForSubreport(ByVal SubreportName As String, ByVal Value As String) As Boolean
	Try
		'==========================================================
		' Method: SetRecordSelectionFormulaForSubreport
		'==========================================================
        SetRecordSelectionFormulaForSubreport = Report.SetRecordSelectionFormulaForSubreport(SubreportName, Value)
    Catch ex As Exception
        GenericErrorPrompt(ex, "", True, False)
    End Try
End Function

''' <summary>
''' The infant comes from modFormWrapper when this is called, so the common fields describe
''' whichever patient is selected at that moment.
''' </summary>
Public Sub SetCommonFormulaFields()
	Try
		'==========================================================
		' Method: SetCommonFormulaFields
		'==========================================================
        Report.SetCommonFormulaFields(FormWrapperOnly.modFormWrapper.GetInfant())
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Function GetOptionalFormulaField(ByVal FieldName As String) As String
	Try
		GetOptionalFormulaField = Report.GetOptionalFormulaField(FieldName)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
		' On failure this returns String.Empty rather than Nothing.
		GetOptionalFormulaField = String.Empty
	End Try
End Function

Public Function GetAllFormulaFields() As String
	Try
		GetAllFormulaFields = Report.GetAllFormulaFields
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
		GetAllFormulaFields = String.Empty
	End Try
End Function

''' <summary>
''' The preview receives the infant currently selected in modFormWrapper, not one captured at Load
''' time.
''' </summary>
Public Sub ShowPrintPreview(ByVal ShowPrintButton As Boolean, ByVal ShowExportButton As Boolean)
	'uses local report
	Try
		'==========================================================
		' Method: ShowPrintPreview
		'==========================================================
        Report.ShowPrintPreview(FormWrapperOnly.modFormWrapper.GetInfant(), ShowPrintButton, ShowExportButton)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Function ShowPrintDialog(ByVal AllowSomePages As Boolean) As Boolean
	Try
		'==========================================================
		' Method: ShowPrintDialog
		'==========================================================
        Return Report.ShowPrintDialog(AllowSomePages)
    Catch ex As Exception
        ' Returns False when the dialog call throws.
        GenericErrorPrompt(ex, "", True, False)
    End Try

End Function

''' <summary>
''' RefreshReport is passed unchanged to Report.Print; on an exception the result is False.
''' </summary>
Public Function PrintReport(ByVal RefreshReport As Boolean) As Boolean
	Try
		'==========================================================
		' Method: PrintReport
		'==========================================================
        Return Report.Print(RefreshReport)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Function

Public Sub SetExportOptions(ByVal FileName As String, ByVal FileType As IsoExportFormatType)
	Try
		'==========================================================
		' Method: SetExportOptions
		'==========================================================
        Report.SetExportOptions(FileName, FileType)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Function ShowExportDialog() As Boolean
	Try
        '==========================================================
        ' Method: ShowExportDialog
        '==========================================================
        Return Report.ShowExportDialog()
	Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Function

''' <summary>
''' As with PrintReport, the refresh flag goes straight through, and a caught exception yields
''' False.
''' </summary>
Public Function Export(ByVal RefreshReport As Boolean) As Boolean
	Try
        '==========================================================
        ' Method: Export
        '==========================================================
        Return Report.Export(RefreshReport)
	Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Function

Public Sub SetAuditingParams(ByVal AuditingType As CrystalReportAuditTypeEnum, ByVal Description As String)
	Try
		'==========================================================
		' Method: SetAuditingParams
		'==========================================================
		Select Case AuditingType
			' NoAuditing and MultipleInfants pass Nothing as the infant, and only SingleInfant
			' attaches the current one; any other enum value matches no Case, so nothing is set
			' and no error is raised.
			Case CrystalReportAuditTypeEnum.NoAuditing, CrystalReportAuditTypeEnum.MultipleInfants
                Report.SetAuditingParams(AuditingType, Nothing, Description)
            Case CrystalReportAuditTypeEnum.SingleInfant
                Report.SetAuditingParams(AuditingType, FormWrapperOnly.modFormWrapper.GetInfant(), Description)
		End Select
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try
End Sub

Public Sub CreateAuditRecord(ByVal ActionType As CrystalReportAuditActionEnum)
	Try
		'==========================================================
		' Method: CreateAuditRecord
		'==========================================================
        Report.CreateAuditRecord(ActionType)
    Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
	End Try

End Sub

''' <summary>
''' Unlike the other members, these three have no Try, so calling them before Load throws to the
''' caller.
''' </summary>
Public Function DidExport() As Boolean
    Return Report.DidExport()
End Function

Public Function DidPrint() As Boolean
    Return Report.DidPrint()
End Function

Public Function DidPreview() As Boolean
    Return Report.DidPreview()
End Function

    ''' <summary>
    ''' Call Standard Report with all of the available parameters
    ''' </summary>
    Public Sub CallStandardReportFullParams(ByVal reportfilename As String, ByVal PassCRSelectFormula As String, ByVal PassCRReportTitle As String, ByVal PassCRReportComments As String, _
                                            ByVal CurrentInfantID As Integer, ByVal CurrentInfantAdmitID As Integer, _
                                            ByVal PassRptOptionShowUser As Boolean, ByVal PassRptOptionShowComments As Boolean, ByVal AuditMultPts As Boolean)
        ' These are declared outside the Try so that Finally can still read them once an exception
        ' has been caught.
        Dim OldInfant As NNMInfant = Nothing
        Dim oldMother As Integer = 0
        ' This stays False until the previous infant has been captured, so an early exit such as a
        ' failed load skips the restore step.
        Dim restoreInfant As Boolean = False
        Try
            ' Application.UseWaitCursor applies the wait cursor to every open form of the
            ' application.
            UseWaitCursor = True

            ' This is a separate local report; the wrapper's Report field is neither used nor
            ' changed by this method.
            Dim rptTrue As New CrystalReport
            If Not rptTrue.Load(reportfilename) Then
                ' UseWaitCursor was set to True just above, so toggling it here turns the wait
                ' cursor off before the message box appears.
                UseWaitCursor = Not UseWaitCursor
                MsgBox(rptTrue.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
                Return
            End If
            Dim FW As New FormWrapperOnly.clsFormWrapper
            Dim CurrentInfant As NNMInfant = Nothing
            ' The prior infant object, infant id and admission id are captured so that Finally can
            ' put them back; oldMother holds the value returned by GetAdmitID and is later passed
            ' to SetActiveAdmissionByID.
            OldInfant = FormWrapperOnly.modFormWrapper.GetInfant()
            Dim oldInfantID As Integer = FW.GetInfantID()
            oldMother = FW.GetAdmitID()
            restoreInfant = True
            ' A CurrentInfantID of zero or less clears the current infant and leaves CurrentInfant
            ' as Nothing, so every patient-specific field below is skipped.
            If CurrentInfantID > 0 Then
                '       Set infant to the current infant (from hical) if it is passed in/setup in hical
                If oldInfantID <> CurrentInfantID Then
                    FW.ClearInfant()
                    FW.SetInfant(CurrentInfantID, "frmInitialEntry.Load_Patient_Info")
                End If

                '       Now set the specific admission to the infant/date
                FW.SetActiveAdmissionById(CurrentInfantAdmitID)
                ' The infant is read back from modFormWrapper after the switch, so it reflects the
                ' admission chosen just before.
                CurrentInfant = FormWrapperOnly.modFormWrapper.GetInfant
            Else
                FW.ClearInfant()
            End If


            ' When no infant was requested, this receives Nothing.
            rptTrue.SetCommonFormulaFields(CurrentInfant)

            If Not CurrentInfant Is Nothing Then
                ' HasFormulaField guards the summary calculations, so they only run when the
                ' report actually defines the field.
                If rptTrue.HasFormulaField("O2TherapySummary") Then
                    Dim sOxygenSummary As String = O2TherapySummary(CurrentInfant, True, False)
                    rptTrue.SetOptionalFormulaField("O2TherapySummary", CrystalReport.CRFormulaStr(sOxygenSummary))
                End If

                If rptTrue.HasFormulaField("FluidNutritionSummary") Then
                    Dim sFluidNutritionSummary As String = FNCalcs.FluidNutritionSummary(CurrentInfant)
                    rptTrue.SetOptionalFormulaField("FluidNutritionSummary", CrystalReport.CRFormulaStr(sFluidNutritionSummary))
                End If

                ' DischargeTitle has no HasFormulaField check; the configured title is uppercased
                ' and passed through the optional setter.
                rptTrue.SetOptionalFormulaField("DischargeTitle", CrystalReport.CRFormulaStr(NNMConfig.NNMConfigItem("DischargePlanningTitle").ToUpper))

                If Not CurrentInfant.ActiveAdmission Is Nothing Then
                    If rptTrue.HasFormulaField("AdmitTemp") Then
                        ' The admission temperature is the earliest "temp" value in the hour after
                        ' admission; for example, an admission at 08:00 searches 08:00 to 09:00,
                        ' and 36.84 is formatted as "36.8".
                        Dim vDate As DateTime = CurrentInfant.ActiveAdmission.AdmitDateTime.Value
                        Dim vTemp As Object = TimeframeValue(CurrentInfant, "temp", vDate, vDate.AddHours(1), "earliest")
                        If Not vTemp Is Nothing Then
                            rptTrue.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(DbDec(vTemp).ToString("###.0")))
                        Else
                            ' When no reading is found, a single space is written, so the field is
                            ' set even when there is no data.
                            rptTrue.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(" "))
                        End If
                    End If

                    ' Discharge measurements are looked up only when a discharge time exists. Each
                    ' one is the latest value in the 24 hours before discharge; for example,
                    ' 2345.6 is formatted as "2,346". A missing value leaves the field untouched.
                    If CurrentInfant.ActiveAdmission.DischargeDateTime.HasValue Then
                        Dim vDate As DateTime = CurrentInfant.ActiveAdmission.DischargeDateTime.Value
                        If rptTrue.HasFormulaField("DischargeWeight") Then
                            Dim vWeight As Object = TimeframeValue(CurrentInfant, "weight", vDate.AddDays(-1), vDate, "latest")
                            If Not vWeight Is Nothing Then
                                rptTrue.SetOptionalFormulaField("DischargeWeight", CrystalReport.CRFormulaStr(DbDec(vWeight).ToString("##,###")))
                            End If
                        End If
                        If rptTrue.HasFormulaField("DischargeLength") Then
                            Dim vLength As Object = TimeframeValue(CurrentInfant, "length", vDate.AddDays(-1), vDate, "latest")
                            If Not vLength Is Nothing Then
                                rptTrue.SetOptionalFormulaField("DischargeLength", CrystalReport.CRFormulaStr(DbDec(vLength).ToString("##,###")))
                            End If
                        End If
                        If rptTrue.HasFormulaField("DischargeHeadCirc") Then
                            Dim vHeadCirc As Object = TimeframeValue(CurrentInfant, "headcirc", vDate.AddDays(-1), vDate, "latest")
                            If Not vHeadCirc Is Nothing Then
                                rptTrue.SetOptionalFormulaField("DischargeHeadCirc", CrystalReport.CRFormulaStr(DbDec(vHeadCirc).ToString("##,###")))
                            End If
                        End If
                    End If
                End If

                ' RaceNameList is quoted through CRFormulaStr like the other text values.
                If rptTrue.HasFormulaField("RaceList") Then
                    rptTrue.SetOptionalFormulaField("RaceList", CrystalReport.CRFormulaStr(CurrentInfant.RaceNameList))
                End If
            End If

        ' With Option Strict Off, the configuration value is converted to Boolean at run time;
        ' these three flags are written as the literal text True or False, without CRFormulaStr.
        If NNMConfig.NNMConfigItem("NursingFlowsheetEnabled") Then
            rptTrue.SetOptionalFormulaField("NursingFlowsheetEnabled", "True")
        Else
            rptTrue.SetOptionalFormulaField("NursingFlowsheetEnabled", "False")
        End If

        If (PassRptOptionShowUser) Then
            rptTrue.SetOptionalFormulaField("OptionShowUser", "True")
        Else
            rptTrue.SetOptionalFormulaField("OptionShowUser", "False")
        End If

        If (PassRptOptionShowComments) Then
            rptTrue.SetOptionalFormulaField("OptionShowComments", "True")
        Else
            rptTrue.SetOptionalFormulaField("OptionShowComments", "False")
        End If

        ' Both an empty string and Nothing compare equal to "" here, so either one keeps the
        ' selection formula stored in the report file.
        If PassCRSelectFormula <> "" Then
            rptTrue.SetRecordSelectionFormula(PassCRSelectFormula)
        End If

        rptTrue.SetTitle(PassCRReportTitle)
        rptTrue.SetReportComments(PassCRReportComments)

        ' For multiple patients no infant is attached; otherwise CurrentInfant is used, which is
        ' Nothing when no infant id was passed.
        If (AuditMultPts) Then
            rptTrue.SetAuditingParams(CrystalReportAuditTypeEnum.MultipleInfants, Nothing, PassCRReportTitle)
        Else
            rptTrue.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, CurrentInfant, PassCRReportTitle)
        End If

        ' The wait cursor is cleared before the preview opens; the Finally block clears it again
        ' in case an exception occurred first.
        UseWaitCursor = False
        rptTrue.ShowPrintPreview(CurrentInfant, True, True)

        Catch ex As Exception
		GenericErrorPrompt(ex, "", True, False)
        Finally
            UseWaitCursor = False
            If restoreInfant Then
                ' The restore has its own Try, so a failure while restoring is prompted and does
                ' not escape the Finally block.
                Try
                    If Not OldInfant Is Nothing Then
                        FormWrapperOnly.modFormWrapper.SetInfant(OldInfant)
                        ' The admission is restored from the id saved earlier, after the infant
                        ' object has been put back.
                        FormWrapperOnly.modFormWrapper.SetActiveAdmissionByID(oldMother)
                    Else
                        ' If no infant was selected before the call, clearing returns
                        ' modFormWrapper to that empty state.
                        FormWrapperOnly.modFormWrapper.ClearInfant()
                    End If
                Catch ex As Exception
                    GenericErrorPrompt(ex, "", True, False)
                End Try
            End If
        End Try


    End Sub
End Class
End Namespace
