' Keeps one shared in-memory copy of the InterfaceMonitorTrans rows, loaded on first use and
' reloadable on demand, and hands out filtered DataViews of it. One view is filtered by a database
' table name; the other is filtered by the columns currently active in an event flowsheet. A
' separate COM-visible wrapper opens the translate table form modally.
Namespace NNM
    Public Class NNMInterfaceMonitorTranslateItems

        ''' <summary>
        ''' Shared across all callers; stays Nothing until first read through FullTranslateTable or
        ''' until ReloadMonitorsTranslateTable runs.
        ''' </summary>
        Private Shared _fullTranslateTable As DataTable
        Private Shared ReadOnly Property FullTranslateTable As DataTable
            Get
                ' Loads lazily, so the first caller pays for the query.
                If _fullTranslateTable Is Nothing Then ReloadMonitorsTranslateTable()
                Return _fullTranslateTable
            End Get
        End Property


        ''' <summary>
        ''' Get a translate table for a specific database table
        ''' </summary>
        ''' <param name="tableName"></param>
        ''' <returns></returns>
        Public Shared Function GetTranslateTable(ByVal tableName As String) As DataView
            Dim myTranslateTable As New DataView(FullTranslateTable)
            ' NrsVitals1 also receives the rows kept under 'BP'.
            If tableName = "NrsVitals1" Then
                myTranslateTable.RowFilter = "OurTableName IN (" & SQLStr(tableName) & ", 'BP')"
            Else
                myTranslateTable.RowFilter = "OurTableName = " & SQLStr(tableName)
            End If
            Return myTranslateTable
        End Function

        ''' <summary>
        ''' Get all the monitor name (EventDesc) for the translate table based on the event flowsheet
        ''' </summary>
        ''' <param name="gdEventFlowsheet">Event flowsheet defintion</param>
        ''' <returns></returns>
        Public Shared Function GetTranslateTableEventFlowsheet(ByVal gdEventFlowsheet As Flowsheet.mdlGridDefinition) As DataView
            Dim myTranslateTable As New DataView(FullTranslateTable)

            Dim sMonitor As String = ""
            Dim myTransTable2 As DataTable = FullTranslateTable.Clone()

            ' One view is reused, and its filter is reset for each column to collect matching
            ' MonitorEntryID values.
            For Each gcEventFlowsheet As Flowsheet.mdlGridColumnDefinition In gdEventFlowsheet.ColumnDefinitionsCurrentlyActive
                ' A BPText column, matched case-insensitively, takes every 'BP' row whatever its
                ' table name.
                If gcEventFlowsheet.DBColumnname.ToLower = "BPText".ToLower Then
                    myTranslateTable.RowFilter = "OurTableName = " & "'BP'"
                Else
                    myTranslateTable.RowFilter = "OurTableName = " & GenericADO.SQLStr(gcEventFlowsheet.DBTableName) & " AND OurFieldName = " & SQLStr(gcEventFlowsheet.DBColumnname)
                End If

                If myTranslateTable.Count > 0 Then
                    For Each drMonTrans As DataRowView In myTranslateTable

                        sMonitor = CCM(sMonitor, DbStr(drMonTrans.Item("MonitorEntryID")), ",")

                    Next
                End If
            Next

            ' An empty IN list would be an invalid filter, so a fixed ID is filtered on instead.
            If sMonitor = "" Then
                myTranslateTable.RowFilter = "MonitorEntryID = -999 "

            Else
                ' Any row sharing a collected MonitorEntryID is included, even one from another
                ' table.
                myTranslateTable.RowFilter = "MonitorEntryID IN (" & sMonitor & ")"
            End If


            Return myTranslateTable
        End Function

        Public Shared Sub ReloadMonitorsTranslateTable()
            ' Cleared first so the fill starts from nothing.
            _fullTranslateTable = Nothing
            CreateAndFillDt("SELECT * FROM InterfaceMonitorTrans ", _fullTranslateTable, Nothing)
        End Sub


    End Class

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
    Public Class frmMonitorInterfaceTranslateTableWrap
        Public Sub ShowFrm()
            Try
                Garvefen.NNM.FormWrapperOnly.modFormWrapper.ShowDialog(New Garvefen.Flowsheet.frmMonitorInterfaceTranslateTable)

            Catch ex As Exception
                ' Errors are shown through the prompt and not rethrown to the COM caller.
                Call GenericErrorPrompt(ex, "", True, False)

            End Try

        End Sub
    End Class

End Namespace
