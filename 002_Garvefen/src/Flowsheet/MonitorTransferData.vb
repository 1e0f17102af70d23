' Holds values transferred from a monitor, each with its time, grid caption, database table and
' field names and revision number, and converts the list to one audit string and back. The outer
' class splits the string on | and hands each piece to the nested point class, which splits it on
' µ into six fields. The two Serialize methods write the same separators the constructors read,
' each with a trailing separator.
Namespace Flowsheet
Public Class MonitorTransferData

    Private Property DataPointSeparator As Char = "|"

    Public Property MonitorDataTransferred As isoCollection(Of MonitorTransferDataPoint) = New isoCollection(Of MonitorTransferDataPoint)

    ''' <summary>
    ''' An empty string leaves the empty collection created by the property initializer.
    ''' </summary>
    Public Sub New(auditData As String)
        Deserialize(auditData)
    End Sub

    Private Sub Deserialize(auditData As String)
        If auditData <> "" Then
            MonitorDataTransferred = New isoCollection(Of MonitorTransferDataPoint)
            ' Empty sections are skipped, which drops the piece after the trailing separator that
            ' Serialize writes, so "a|b|" gives two points.
            Dim sections() = auditData.Split(DataPointSeparator)
            For Each section In sections
                If section <> "" Then
                    MonitorDataTransferred.Add(New MonitorTransferDataPoint(section))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each point is followed by the separator, the last included; an empty list gives an empty
    ''' string.
    ''' </summary>
    Public Function Serialize() As String
        Serialize = ""
        For Each data As MonitorTransferDataPoint In Me.MonitorDataTransferred
            Serialize += data.Serialize & CStr(DataPointSeparator)
        Next
    End Function

    Public Sub Add(data As MonitorTransferDataPoint)
        ' The property is publicly settable and may hold Nothing, so the collection is recreated
        ' before adding.
        If MonitorDataTransferred Is Nothing Then
            MonitorDataTransferred = New isoCollection(Of MonitorTransferDataPoint)
        End If
        MonitorDataTransferred.Add(data)
    End Sub

    Public Class MonitorTransferDataPoint

        Private Property FieldSeparator As Char = "µ"

        Public Property DateTimeFromMonitor As DateTime

        Public Property ValueFromMonitor As Decimal

        Public Property GridCaptionAtTimeOfTransfer As String

        Public Property DBTableName As String

        Public Property DBFieldName As String

        Public Property RevisionNum As Integer

        Public Sub New(dateTimeFromMonitor As DateTime, value As Decimal, gridCaption As String, dbTableName As String, dbFieldName As String, revisionNum As Integer)
            Me.DateTimeFromMonitor = dateTimeFromMonitor
            Me.ValueFromMonitor = value
            Me.GridCaptionAtTimeOfTransfer = gridCaption
            Me.DBTableName = dbTableName
            Me.DBFieldName = dbFieldName
            Me.RevisionNum = revisionNum
        End Sub

        ''' <summary>
        ''' Defaults are set first because Deserialize only overwrites fields present in the string;
        ''' a three-field string keeps empty table and field names and revision -1.
        ''' </summary>
        Public Sub New(auditData As String)
            Me.DateTimeFromMonitor = DateTime.MinValue
            Me.ValueFromMonitor = -999
            Me.GridCaptionAtTimeOfTransfer = "N/A"
            Me.DBTableName = ""
            Me.DBFieldName = ""
            Me.RevisionNum = -1
            Deserialize(auditData)
        End Sub

        Private Sub Deserialize(auditData As String)
            Dim results = auditData.Split(FieldSeparator)
            ' A caption holding µ, as in a unit label, is split into several parts. Serialize
            ' writes six fields and a trailing µ, so the parts between the value and the last
            ' three fields are joined back into the caption.
            If results.Count > 7 Then
                ' With eight parts the join starts at index 2 and takes 8 - 6 = 2 parts, so parts
                ' 2 and 3 form the caption and parts 4 to 6 become table, field and revision.
                Dim caption As String = String.Join(CStr(FieldSeparator), results, 2, results.Count - 6)
                results = {results(0), results(1), caption, results(results.Count - 4), results(results.Count - 3), results(results.Count - 2), ""}
            End If
            Dim fieldCount = results.Count
            If fieldCount >= 1 Then
                Me.DateTimeFromMonitor = DbDate(results(0))
            End If
            If fieldCount >= 2 Then
                Me.ValueFromMonitor = DbDec(results(1))
            End If
            If fieldCount >= 3 Then
                Me.GridCaptionAtTimeOfTransfer = DbStr(results(2))
            End If
            If fieldCount >= 4 Then
                Me.DBTableName = DbStr(results(3))
            End If
            If fieldCount >= 5 Then
                Me.DBFieldName = DbStr(results(4))
            End If
            If fieldCount >= 6 Then
                Me.RevisionNum = DbInt(results(5))
            End If
        End Sub

        Public Function Serialize() As String
            ' A | in the caption becomes a space because | separates whole points in the outer
            ' string; a µ is left and handled when reading.
            Return Me.DateTimeFromMonitor & FieldSeparator & Me.ValueFromMonitor & FieldSeparator & Me.GridCaptionAtTimeOfTransfer.Replace("|", " ") & FieldSeparator & Me.DBTableName & FieldSeparator & Me.DBFieldName & FieldSeparator & Me.RevisionNum & FieldSeparator
        End Function

        ''' <summary>
        ''' Display text only, not read back by Deserialize.
        ''' </summary>
        Public Function ToStringForSummaryView() As String
            Return Me.GridCaptionAtTimeOfTransfer & ": " & Me.ValueFromMonitor & " at " & Me.DateTimeFromMonitor.ToStrISODateTimeFmt
        End Function

    End Class

End Class
End Namespace
