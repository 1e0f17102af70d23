' Collects a birth result's header values, a list of physician and transcription entries, and a
' BirthDataCollection of field values, then renders them as one text report. Callers set the
' properties and call AddPhysicianInfo once per entry. GenerateReport then joins the header built
' by GenerateHeader with the detail section that the values collection produces from the physician
' list and the ViewerOnly flag. The constructor creates both collections, and AlwaysShowMCID
' writes through to the values collection so both hold the same setting.
Imports System.Runtime.InteropServices

Namespace HL7
<ComVisible(False)>
Partial Public Class BirthResult

    ' holds field values in a collection so the fields can be organized and displayed
    ' (can be as formatted in strings, etc)
    Private _valuesColl As BirthDataCollection
    ' The physician and transcription entries, in the order they were added
    Private _physicians As isoCollection(Of BirthResult.PhysicianData)
    ''' <summary>
    ''' Returns the collection object itself, created in New, so callers fill and change it directly
    ''' rather than through this class.
    ''' </summary>
    Public ReadOnly Property ValuesCollection() As BirthDataCollection
        Get
            Return _valuesColl
        End Get
    End Property

    ''' <summary>
    ''' The App* IDs are the ones shown first in the header. The Trans* IDs are compared against
    ''' them to decide whether GenerateHeader adds a second Transaction Patient Info line.
    ''' </summary>
    Private _appMedRecNum As String
    Public Property AppMedRecNum() As String
        Get
            Return _appMedRecNum
        End Get
        Set(ByVal value As String)
            _appMedRecNum = value
        End Set
    End Property

    Private _appHospitalID As String
    Public Property AppHospitalID() As String
        Get
            Return _appHospitalID
        End Get
        Set(ByVal value As String)
            _appHospitalID = value
        End Set
    End Property

    Private _transMedRecNum As String
    Public Property TransMedRecNum() As String
        Get
            Return _transMedRecNum
        End Get
        Set(ByVal value As String)
            _transMedRecNum = value
        End Set
    End Property

    Private _transHospitalID As String
    Public Property TransHospitalID() As String
        Get
            Return _transHospitalID
        End Get
        Set(ByVal value As String)
            _transHospitalID = value
        End Set
    End Property

    Private _appName As String
    Public Property AppName() As String
        Get
            Return _appName
        End Get
        Set(ByVal value As String)
            _appName = value
        End Set
    End Property

    ''' <summary>
    ''' When True, GenerateHeader omits every ID, including the transaction IDs, and prints only the
    ''' patient name after the caption.
    ''' </summary>
    Private _hidePatientIDs As Boolean
    Public Property HidePatientIDs() As Boolean
        Get
            Return _hidePatientIDs
        End Get
        Set(ByVal value As Boolean)
            _hidePatientIDs = value
        End Set
    End Property

    ''' <summary>
    ''' The setter mirrors the value into ValuesCollection.alwaysShowMCID, so it needs the
    ''' collection that New creates.
    ''' </summary>
    Private _alwaysShowMCID As Boolean
    Public Property AlwaysShowMCID() As Boolean
        Get
            Return _alwaysShowMCID
        End Get
        Set(ByVal value As Boolean)
            _alwaysShowMCID = value
            Me.ValuesCollection.alwaysShowMCID = value
        End Set
    End Property

    Private _PatientName As String
    Public Property PatientName() As String
        Get
            Return _PatientName
        End Get
        Set(ByVal value As String)
            _PatientName = value
        End Set
    End Property

    Private _MaternalInfo As String
    Public Property MaternalInfo() As String
        Get
            Return _MaternalInfo
        End Get
        Set(ByVal value As String)
            _MaternalInfo = value
        End Set
    End Property

    Private _medRecIDLabel As String
    Public Property MedRecIDLabel() As String
        Get
            Return _medRecIDLabel
        End Get
        Set(ByVal value As String)
            _medRecIDLabel = value
        End Set
    End Property

    Private _hospitalIDLabel As String
    Public Property HospitalIDLabel() As String
        Get
            Return _hospitalIDLabel
        End Get
        Set(ByVal value As String)
            _hospitalIDLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from the list filled by AddPhysicianInfo. Setting these properties adds no
    ''' entry to that list.
    ''' </summary>
    Private _physicianName As String
    Public Property PhysicianName() As String
        Get
            Return _physicianName
        End Get
        Set(ByVal value As String)
            _physicianName = value
        End Set
    End Property

    Private _reportReleaseDate As String
    Public Property ReportReleaseDate() As String
        Get
            Return _reportReleaseDate
        End Get
        Set(ByVal value As String)
            _reportReleaseDate = value
        End Set
    End Property

    Private _comments As String
    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal value As String)
            _comments = value
        End Set
    End Property

    Private _messageControlID As String
    Public Property MessageControlID() As String
        Get
            Return _messageControlID
        End Get
        Set(ByVal value As String)
            _messageControlID = value
        End Set
    End Property

    Private _receivedDateTime As String
    Public Property ReceivedDateTime() As String
        Get
            Return _receivedDateTime
        End Get
        Set(ByVal value As String)
            _receivedDateTime = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to GenerateDetailSection. In GenerateHeader it suppresses the Transaction Patient
    ''' Info line even when the IDs differ.
    ''' </summary>
    Private _ViewerOnly As Boolean
    Public Property ViewerOnly() As Boolean
        Get
            Return _ViewerOnly
        End Get
        Set(ByVal value As Boolean)
            _ViewerOnly = value
        End Set
    End Property

#Region "Physicians and Transcription"
    <ComVisible(False)>
    Public Class PhysicianData
        ''' <summary>
        ''' These are Friend fields, so only code in this assembly can fill them, as
        ''' AddPhysicianInfo does.
        ''' </summary>
        Friend PhysicianName, Comments, ReportReleaseDate As String
        Friend MessageControlID, ReceivedDateTime As String
            ''' <summary>
            ''' Renders an entry as a release date line, then a physician line, then a Comments line
            ''' only when comments exist. The first two line breaks are always written, so an entry
            ''' with nothing set yields two empty lines. With date "D", physician "P" and no
            ''' comments, the result is "D" CRLF "P" CRLF. MessageControlID and ReceivedDateTime are
            ''' not included.
            ''' </summary>
            Friend Function ToString() As String
                Dim msg As String = ""
                If Not String.IsNullOrEmpty(Me.ReportReleaseDate) Then
                    msg = Me.ReportReleaseDate
                End If
                msg += vbCrLf
                If Not String.IsNullOrEmpty(Me.PhysicianName) Then
                    msg += Me.PhysicianName
                End If
                msg += vbCrLf
                If Not String.IsNullOrEmpty(Me.Comments) Then
                    msg += "Comments: " + Me.Comments + vbCrLf
                End If
                Return msg
            End Function
    End Class
#End Region

    Private Function GenerateHeader() As String

        Dim bIsDifferent As Boolean = False
        '        display the IDs at the top for this data
        ' generate the text for the header (Report Header and Patient Info)
        Dim msg As New System.Text.StringBuilder
        ' VB string comparison treats Nothing as equal to "", so a missing TransMedRecNum compared
        ' with an empty AppMedRecNum does not count as a difference. A mismatch in either ID pair
        ' does.
        If Me.TransMedRecNum <> Me.AppMedRecNum OrElse Me.TransHospitalID <> Me.AppHospitalID Then
            bIsDifferent = True
        End If

        If bIsDifferent Then
            msg.Append(Me.AppName).Append(" Patient Info: ")
        Else
            msg.Append("Patient Info: ")
        End If

        msg.Append(Me.PatientName)
        If Me.HidePatientIDs = False Then
            ' Example: with captions "MRN" and "HID" and IDs 1 and 2, these two lines append " -
            ' MRN: 1, HID: 2".
            msg.Append(" - ").Append(Me.MedRecIDLabel).Append(": ").Append(Me.AppMedRecNum).Append(",")
            msg.Append(" ").Append(Me.HospitalIDLabel).Append(": ").Append(Me.AppHospitalID)
            If bIsDifferent AndAlso Me.ViewerOnly = False Then
                msg.Append(vbCrLf).Append("Transaction Patient Info: ")
                msg.Append(Me.MedRecIDLabel).Append(": ").Append(Me.TransMedRecNum).Append(",")
                msg.Append(" ").Append(Me.HospitalIDLabel + ": ").Append(Me.TransHospitalID)
            End If
            msg.Append(vbCrLf)
        End If
        ' When IDs are hidden, this ends the patient line. When they are shown, it adds a blank
        ' line after the vbCrLf above.
        msg.AppendLine("")

        msg.Append("Maternal Info: ")
        msg.Append(Me.MaternalInfo)
        msg.AppendLine("")

        Return msg.ToString()
    End Function


    Public Function GenerateReport() As String
        Dim msg As String = ""

        ' The header's last line already ends in a line break, so this extra vbCrLf puts a blank
        ' line before the detail section.
        msg = Me.GenerateHeader() & vbCrLf
        msg += Me.ValuesCollection.GenerateDetailSection(Me._physicians, Me._ViewerOnly)
        Return msg
    End Function

    Public Sub New()
        ' Both collections are created before any property can be set, which the AlwaysShowMCID
        ' setter depends on.
        Me._physicians = New isoCollection(Of BirthResult.PhysicianData)
        Me._valuesColl = New BirthDataCollection()
    End Sub

    Public Sub AddPhysicianInfo(physician As String, comments As String, reportDate As String, msgCtrlID As String,
                                ReceivedDateTime As String)
        Dim p As New PhysicianData
        p.PhysicianName = physician
        p.Comments = comments
        p.ReportReleaseDate = reportDate
        p.MessageControlID = msgCtrlID
        p.ReceivedDateTime = ReceivedDateTime
        ' Entries are appended in call order, and duplicates are not checked here.
        Me._physicians.Add(p)
    End Sub

End Class
End Namespace
