' Holds one admission's patient and maternal details as strings, plus caller-supplied caption text
' for the identifier fields, and turns them into a plain-text report. Callers set the properties
' in any order and then call GenerateReport, which reads every property but changes none, so it
' can be called repeatedly. The report has a Patient Info block followed by a Maternal Info block.
' Within each block a line is written only when its value is neither Nothing nor empty, except the
' multiple-births flag, which always appears. The ComClass attribute exposes the class to COM
' clients under the GUIDs declared below.
Namespace HL7
<ComClass(AdmissionResult.ClassID, AdmissionResult.InterfaceID, AdmissionResult.EventsID)> _
Public Class AdmissionResult

#Region "COM GUIDs"
    ' These GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Friend Const ClassID As String = "E275760E-31B1-4dd3-86CB-380808A5EB0D"
    Friend Const InterfaceID As String = "2FD70A69-448A-44d1-B35D-D1591DA977F7"
    Friend Const EventsID As String = "A66B866C-841D-4afc-825D-D875548DABB7"

#End Region

    ''' <summary>
    ''' Caption text written before the matching ID value in the report. MedRecIDLabel and
    ''' HospIDLabel caption both the patient and the maternal IDs. These first three labels are used
    ''' as given, so if one is Nothing its line still appears as ": value", because a null format
    ''' argument is written as an empty string. The Dept and Loc labels instead pass through
    ''' StrIfEmpty together with a fixed alternative text.
    ''' </summary>
    Public Property MedRecIDLabel As String
    Public Property HospIDLabel As String
    Public Property SecondaryIDLabel As String
    Public Property DeptIDLabel As String
    Public Property Loc1IDLabel As String
    Public Property Loc2IDLabel As String

    ''' <summary>
    ''' Backing values for the Pt properties. All are free text, including the date-times and the
    ''' birth order, and GenerateReport prints them exactly as stored without parsing or formatting.
    ''' </summary>
    Private _ptMedRecID As String
    Private _ptHospID As String
    Private _ptSecondaryID As String
    Private _ptFullName As String
    Private _ptSex As String
    Private _ptBirthDateTime As String
    Private _ptAdmissionDateTime As String
    Private _ptBirthOrder As String

    Public Property PtMedRecID() As String
        Get
            Return _ptMedRecID
        End Get
        Set(value As String)
            _ptMedRecID = value
        End Set
    End Property

    Public Property PtHospID() As String
        Get
            Return _ptHospID
        End Get
        Set(value As String)
            _ptHospID = value
        End Set
    End Property

    Public Property PtSecondaryID() As String
        Get
            Return _ptSecondaryID
        End Get
        Set(value As String)
            _ptSecondaryID = value
        End Set
    End Property

    Public Property PtFullName() As String
        Get
            Return _ptFullName
        End Get
        Set(value As String)
            _ptFullName = value
        End Set
    End Property

    Public Property PtSex() As String
        Get
            Return _ptSex
        End Get
        Set(value As String)
            _ptSex = value
        End Set
    End Property

    Public Property PtBirthDateTime() As String
        Get
            Return _ptBirthDateTime
        End Get
        Set(value As String)
            _ptBirthDateTime = value
        End Set
    End Property

    Public Property PtAdmissionDateTime() As String
        Get
            Return _ptAdmissionDateTime
        End Get
        Set(value As String)
            _ptAdmissionDateTime = value
        End Set
    End Property

    Public Property PtBirthOrder() As String
        Get
            Return _ptBirthOrder
        End Get
        Set(value As String)
            _ptBirthOrder = value
        End Set
    End Property

    ''' <summary>
    ''' Department and two location codes. Each is printed under its caption only when it has been
    ''' set to a non-empty value.
    ''' </summary>
    Private _DeptID As String
    Public Property DeptID() As String
        Get
            Return _DeptID
        End Get
        Set(ByVal value As String)
            _DeptID = value
        End Set
    End Property

    Private _Loc1ID As String
    Public Property Loc1ID() As String
        Get
            Return _Loc1ID
        End Get
        Set(ByVal value As String)
            _Loc1ID = value
        End Set
    End Property

    Private _Loc2ID As String
    Public Property Loc2ID() As String
        Get
            Return _Loc2ID
        End Get
        Set(ByVal value As String)
            _Loc2ID = value
        End Set
    End Property

    ''' <summary>
    ''' Maternal values, printed in the Maternal Info block. Only the two maternal ID fields reuse
    ''' the patient-side captions; every other maternal line has a fixed caption.
    ''' </summary>
    Private _matMedRecID As String

    Public Property MatMedRecID() As String
        Get
            Return _matMedRecID
        End Get
        Set(value As String)
            _matMedRecID = value
        End Set
    End Property

    Private _matHospID As String
    Public Property MatHospID() As String
        Get
            Return _matHospID
        End Get
        Set(value As String)
            _matHospID = value
        End Set
    End Property

    Private _matFullName As String
    Public Property MatFullName() As String
        Get
            Return _matFullName
        End Get
        Set(value As String)
            _matFullName = value
        End Set
    End Property

    Private _matBirthDate As String
    Public Property MatBirthDate() As String
        Get
            Return _matBirthDate
        End Get
        Set(value As String)
            _matBirthDate = value
        End Set
    End Property

    Private _matSSN As String
    Public Property MatSSN() As String
        Get
            Return _matSSN
        End Get
        Set(value As String)
            _matSSN = value
        End Set
    End Property

    Private _matAddress1 As String
    Public Property MatAddress1() As String
        Get
            Return _matAddress1
        End Get
        Set(value As String)
            _matAddress1 = value
        End Set
    End Property

    Private _matAddress2 As String
    Public Property MatAddress2() As String
        Get
            Return _matAddress2
        End Get
        Set(value As String)
            _matAddress2 = value
        End Set
    End Property

    Private _matCity As String
    Public Property MatCity() As String
        Get
            Return _matCity
        End Get
        Set(value As String)
            _matCity = value
        End Set
    End Property

    Private _matState As String
    Public Property MatState() As String
        Get
            Return _matState
        End Get
        Set(value As String)
            _matState = value
        End Set
    End Property

    Private _matZip As String
    Public Property MatZip() As String
        Get
            Return _matZip
        End Get
        Set(value As String)
            _matZip = value
        End Set
    End Property

    Private _matCountry As String
    Public Property MatCountry() As String
        Get
            Return _matCountry
        End Get
        Set(value As String)
            _matCountry = value
        End Set
    End Property

    Private _matPhone As String
    Public Property MatPhone() As String
        Get
            Return _matPhone
        End Get
        Set(value As String)
            _matPhone = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False, so a report built without setting this flag still prints "Multiple
    ''' Births: False".
    ''' </summary>
    Private _bthMultiple As Boolean
    Public Property BthMultiple() As Boolean
        Get
            Return _bthMultiple
        End Get
        Set(value As Boolean)
            _bthMultiple = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string, so the first line of GenerateReport's output is just a line break.
    ''' </summary>
    Private Function GenerateHeader() As String
        Return ""
    End Function

    ''' <summary>
    ''' Builds the report in one StringBuilder in this order: the header line, the "Patient Info:"
    ''' heading and a blank line, the patient lines, two extra line breaks, then the "Maternal
    ''' Info:" heading, a blank line and the maternal lines. Each detail line ends in vbCrLf.
    ''' Example: with only PtFullName = "A" and MatCity = "B" set, the patient block holds "Name: A"
    ''' and "Multiple Births: False", and the maternal block holds only "City: B".
    ''' </summary>
    Public Function GenerateReport() As String
        Dim msgs As New System.Text.StringBuilder
        msgs.Append(
            GenerateHeader() + vbCrLf
            )
        msgs.AppendLine("Patient Info:")
        msgs.Append(vbCrLf)
        ' String.IsNullOrEmpty treats Nothing and "" alike, so a property never set and one set to
        ' "" both suppress the line. A value made only of spaces is still printed.
        If Not String.IsNullOrEmpty(PtMedRecID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, MedRecIDLabel, PtMedRecID)
        End If
        If Not String.IsNullOrEmpty(PtHospID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, HospIDLabel, PtHospID)
        End If
        If Not String.IsNullOrEmpty(PtSecondaryID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, SecondaryIDLabel, PtSecondaryID)
        End If
        If Not String.IsNullOrEmpty(PtFullName) Then
            msgs.AppendFormat("Name: {0}" & vbCrLf, PtFullName)
        End If
        If Not String.IsNullOrEmpty(PtSex) Then
            msgs.AppendFormat("Sex: {0}" & vbCrLf, PtSex)
        End If
        If Not String.IsNullOrEmpty(PtBirthDateTime) Then
            msgs.AppendFormat("Birth Date & Time: {0}" & vbCrLf, PtBirthDateTime)
        End If
        If Not String.IsNullOrEmpty(PtAdmissionDateTime) Then
            msgs.AppendFormat("Admission Date & Time: {0}" & vbCrLf, PtAdmissionDateTime)
        End If

        If Not String.IsNullOrEmpty(DeptID) Then
            ' DeptIDLabel is passed to StrIfEmpty with "Department" as the alternative caption.
            ' The two location lines below do the same with "Location1" and "Location2".
            msgs.AppendFormat("{0}: {1}" & vbCrLf, StrIfEmpty(DeptIDLabel, "Department"), DeptID)
        End If
        If Not String.IsNullOrEmpty(Loc1ID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, StrIfEmpty(Loc1IDLabel, "Location1"), Loc1ID)
        End If
        If Not String.IsNullOrEmpty(Loc2ID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, StrIfEmpty(Loc2IDLabel, "Location2"), Loc2ID)
        End If

        ' Written unconditionally. Boolean.ToString gives "True" or "False".
        msgs.AppendFormat("Multiple Births: {0}" & vbCrLf, BthMultiple.ToString())
        If Not String.IsNullOrEmpty(PtBirthOrder) Then
            msgs.AppendFormat("Birth Order: {0}" & vbCrLf, PtBirthOrder)
        End If

        ' Together with the vbCrLf that ended the previous line, this leaves two blank lines
        ' between the patient and maternal blocks.
        msgs.Append(vbCrLf + vbCrLf)

        msgs.AppendLine("Maternal Info:")
        msgs.Append(vbCrLf)
        ' The maternal IDs use the same captions as the patient IDs, and the maternal block has no
        ' line for a secondary ID.
        If Not String.IsNullOrEmpty(MatMedRecID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, MedRecIDLabel, MatMedRecID)
        End If

        If Not String.IsNullOrEmpty(MatHospID) Then
            msgs.AppendFormat("{0}: {1}" & vbCrLf, HospIDLabel, MatHospID)
        End If

        If Not String.IsNullOrEmpty(MatFullName) Then
            msgs.AppendFormat("Name: {0}" & vbCrLf, MatFullName)
        End If
        If Not String.IsNullOrEmpty(MatBirthDate) Then
            msgs.AppendFormat("Birth Date: {0}" & vbCrLf, MatBirthDate)
        End If
        If Not String.IsNullOrEmpty(MatSSN) Then
            msgs.AppendFormat("SSN: {0}" & vbCrLf, MatSSN)
        End If
        If Not String.IsNullOrEmpty(MatAddress1) Then
            msgs.AppendFormat("Address 1: {0}" & vbCrLf, MatAddress1)
        End If
        If Not String.IsNullOrEmpty(MatAddress2) Then
            msgs.AppendFormat("Address 2: {0}" & vbCrLf, MatAddress2)
        End If
        If Not String.IsNullOrEmpty(MatCity) Then
            msgs.AppendFormat("City: {0}" & vbCrLf, MatCity)
        End If
        If Not String.IsNullOrEmpty(MatState) Then
            msgs.AppendFormat("State: {0}" & vbCrLf, MatState)
        End If
        If Not String.IsNullOrEmpty(MatZip) Then
            msgs.AppendFormat("Zip: {0}" & vbCrLf, MatZip)
        End If
        If Not String.IsNullOrEmpty(MatCountry) Then
            msgs.AppendFormat("Country: {0}" & vbCrLf, MatCountry)
        End If
        If Not String.IsNullOrEmpty(MatPhone) Then
            msgs.AppendFormat("Phone: {0}" & vbCrLf, MatPhone)
        End If


        Return msgs.ToString()
    End Function
End Class
End Namespace
