' Wraps one Patients row, fetched once in the constructor, behind IInfant. Every property reads
' that cached row, so later database changes are not seen.
Namespace NeoData
Public Class NDInfant
    Implements IInfant

    Private _drPatient As DataRow

    Public Sub New(CnND As IDbConnection, PatientID As Integer)
        ' A non-positive ID is rejected before any query is run.
        If PatientID < 1 Then Throw New ArgumentNullException("PatientID", "PatientID must be valid (greater than 0).")

        If EnsureCnOpen(CnND, False) Then
            Dim dt As DataTable = Nothing
            ' A failed query and a missing patient raise different exceptions, so callers can tell
            ' the two cases apart.
            If Not CreateAndFillDt(CnND, "select PatientID, LastName, FirstName, BirthDate from Patients where PatientID = " & PatientID, dt, Nothing) Then Throw New Exception("Unable to fill NDInfant with PatientID of " & PatientID)
            If dt.Rows.Count = 0 Then Throw New ArgumentNullException("PatientID", "PatientID is not a valid entry in the Patients table.")

            _drPatient = dt.Rows(0)
        Else
            Throw New ExceptionDBUnavailable(CnND)
        End If
    End Sub

    Public ReadOnly Property BirthDateTime As Date? Implements IInfant.BirthDateTime
        Get
            ' A NULL BirthDate comes back as Nothing.
            Return _drPatient.Field(Of Date?)("BirthDate")
        End Get
    End Property

    Public ReadOnly Property FullName As String Implements IInfant.FullName
        Get
            Return CCM(DbStr(_drPatient.Item("LastName")), DbStr(_drPatient.Item("FirstName")), ", ")
        End Get
    End Property

    Public ReadOnly Property OrgID As String Implements IInfant.OrgID
        Get
            ' NeoData gives no organization ID, so this is always empty.
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' NeoData keeps no admissions for the patient, so there is none to give.
    ''' </summary>
    Private ReadOnly Property ActiveAdmission As IAdmit Implements IInfant.ActiveAdmission
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property PatientID As Integer Implements IInfant.PatientID
        Get
            Return _drPatient.Field(Of Integer)("PatientID")
        End Get
    End Property

End Class
End Namespace
