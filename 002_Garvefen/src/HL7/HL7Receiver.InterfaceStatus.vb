' Keeps one InterfaceStatus row for the receiver up to date, inserting it if missing, with the
' update time, start time, open connection count and messages processed.
Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface



    Public Sub UpdateInterfaceStatus()
        Dim myAdo As HL7ADO
        Dim da As Common.DbDataAdapter
        Dim ds As DataSet
        Dim sql As String
        Dim dt As DataTable
        Dim dr As DataRow

        ' Set before the database work, so the field still records this attempt if the update
        ' fails.
        _lastInterfaceStatusUpdateDateTime = Now

        myAdo = New HL7ADO(Me.ConnectionString)


        Try
            da = Nothing
            ds = Nothing
            ds = New DataSet
            sql = Nothing
            sql = "SELECT * FROM InterfaceStatus "
            sql = sql & "WHERE HL7Interface = " & GenericADO.SQLStr("Receiver")
            dt = Nothing
            dr = Nothing

            myAdo.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacAll, True, ds, "InterfaceStatus", Nothing)
            dt = ds.Tables(0)
            ' Reuses the first matching row; otherwise a new row is added, so Update inserts it.
            If dt.Rows.Count > 0 Then
                dr = dt.Rows(0)
            Else
                dr = dt.NewRow
                dt.Rows.Add(dr)
            End If
            dr("HL7Interface") = "Receiver"
            dr("LastUpdateDateTime") = _lastInterfaceStatusUpdateDateTime
            dr("StartTime") = _startTime

            ' Zero connections are reported while activeStreams is Nothing.
            If Me.activeStreams IsNot Nothing Then
                dr("ActiveConnections") = Me.activeStreams.Count
            Else
                dr("ActiveConnections") = 0
            End If
            dr("MessagesProcessed") = Me.MessagesReceivedString
            da.Update(dt)
        Catch ex1 As Threading.ThreadAbortException
            'Do nothing
        Catch ex As Exception
            ' Other failures are logged with the thread name instead of rethrown.
            WriteCriticalLogEntry(Threading.Thread.CurrentThread.Name & ": An error occurred in the " & _
                                  "Receiver UpdateInterfaceStatus routine.  The error was: " & ex.ToString)
        End Try
    End Sub

End Class
End Namespace
