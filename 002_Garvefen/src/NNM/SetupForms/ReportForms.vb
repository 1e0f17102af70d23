Namespace NNM
' The reports of the Reports menu: each is the plain report form over its report file, date field and privilege.

Public Class rptAvgDailyCensus
    Inherits frmReportForm
    ''' <summary>
    ''' The base report form receives four arguments: the report file name, the title, the date
    ''' field in Crystal Reports formula syntax ({Table.Column}), and the privilege string. The
    ''' privilege is a separate literal that often differs from the class name.
    ''' </summary>
    Public Sub New()
        MyBase.New("Average Daily Census.rpt", "Census Statistics", "{InfantAdmits.AdmitDate}", "rptAvgDailyCensus")
    End Sub
End Class

Public Class rptDischargeDispositions
    Inherits frmReportForm
    Public Sub New()
        ' The privilege "rptPatientDispo" does not follow the class name.
        MyBase.New("Discharge Dispositions.rpt", "Discharge Dispositions", "{InfantDischarges.DischargeDate}", "rptPatientDispo")
    End Sub
End Class

Public Class rptInfantClassification
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Infant Classifications.rpt", "Infant Classifications", "{InfantAdmits.AdmitDate}", "rptInfantClassification")
    End Sub
End Class

Public Class rptInfantMedications
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Infant Medications.rpt", "Medications by Patient", "{InfantMedications.DateStarted}", "rptInfantMedication")
    End Sub
End Class

Public Class rptInfantProblems
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Infant Problems.rpt", "Problems by Patient", "{InfantProblems.DateIdentified}", "rptInfantProblem")
    End Sub
End Class

Public Class rptInfantProcedures
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Infant Procedures.rpt", "Procedures by Patient", "{InfantProcedures.DateStarted}", "rptInfantProcedure")
    End Sub
End Class

Public Class rptLogins
    Inherits frmReportForm
    Public Sub New()
        ' The login report filters on the activity timestamp and uses the privilege
        ' "SystemAccessLog".
        MyBase.New("System Access Log.rpt", "System Access Log", "{SystemUserActivityLog.ActivityDateTime}", "SystemAccessLog")
    End Sub
End Class

Public Class rptPatientsOnService
    Inherits frmReportForm
    Public Sub New()
        ' An empty string is passed as the date field, so this report names no date column. The
        ' sign-out sheet below does the same.
        MyBase.New("Patients On Service.rpt", "NICU Patients on Service", "", "rptPatientsOnService")
    End Sub
End Class

Public Class rptReminders
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Reminders.rpt", "Reminders", "{Reminders.TargetDate}", "RemindersReport")
    End Sub
End Class

Public Class rptSignout
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Signout Sheet.rpt", "Signout Sheet", "", "rptSignout")
    End Sub
End Class

Public Class rptUnsignedNotes
    Inherits frmReportForm
    Public Sub New()
        MyBase.New("Unsigned Notes.rpt", "Unsigned Notes", "{PatientNotes.NoteDate}", "rptUnsignedNotes")
    End Sub
    ''' <summary>The notes of the date range that no one has signed.</summary>
    Protected Overrides Function SelectionFormula() As String
        ' The isnull clause is appended to whatever the base formula returns. If the base returned
        ' "X", the result is "X AND isnull({PatientNotes.SignedByUserID})", which keeps only notes
        ' within that selection whose SignedByUserID is null.
        Return MyBase.SelectionFormula() & " AND isnull({PatientNotes.SignedByUserID})"
    End Function
End Class

''' <summary>The infection reports; the purpose ("DEVICE USAGE REPORT", "PATIENTS ON LINES REPORT") is the title and picks the report file.</summary>
Public Class rptInfectionReports
    Inherits frmReportForm
    Public Sub New(ByVal purpose As String)
        ' ProperCase builds the file name from the purpose: "DEVICE USAGE REPORT" becomes "Device
        ' Usage Report.rpt". The title keeps the original upper case. Both purposes share the date
        ' field and the "rptDevices" privilege.
        MyBase.New(StrConv(purpose, VbStrConv.ProperCase) & ".rpt", purpose, "{InfantProcedures.DateStarted}", "rptDevices")
    End Sub
End Class
End Namespace
