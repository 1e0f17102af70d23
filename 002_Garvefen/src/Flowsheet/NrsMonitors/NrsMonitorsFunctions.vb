Imports C1.Win.C1TrueDBGrid

Namespace Flowsheet.NrsMonitors

    Public Class NrsMonitorsFunctions

        ''' <summary>
        ''' When a global Boolean column (SortOrder 1) is checked on a row where every other column
        ''' is still null, this fills each column that has a DefaultValue.
        ''' </summary>
        Public Shared Sub OnBeforeColUpdate(ByVal monitorsGrid As FlowsheetGrid, ByVal e As BeforeColUpdateEventArgs)

            'check if updating a "global" field in a monitors tab and that allow default values is true 
            'will check if checking that field as a background process, but have to prevent that
            If monitorsGrid.Definition.FieldBool("AllowDefaultColumnValues") = True Then
                Select Case monitorsGrid.CurrentColumn.Definition.DBColDef.Type
                    Case modFlowsheetEnums.GridColumnType.Boolean
                        'check that this is a "global" field
                        If monitorsGrid.CurrentColumn.Definition.FieldInt("SortOrder") = 1 Then
                            ' Runs only while the stored value is not yet true, that is, while the
                            ' box is being checked.
                            If monitorsGrid.Modelset.CurrentEntry.FieldBool(monitorsGrid.CurrentColumn.Definition.DBColumnname) <> True Then
                                Dim setAllOtherFields As Boolean = True
                                For Each dc As C1DisplayColumn In monitorsGrid.Splits(monitorsGrid.SplitIndex).DisplayColumns
                                    'don't check if value is null. There are flowsheets where a global field is lined up with
                                    'a flowsheet state field and may not require a default value.
                                    If monitorsGrid.Modelset.CurrentEntry.FieldIsNull(dc.Definition.DBColumnname) = False Then
                                        'also don't set if this field has any values
                                        If dc.DataColumn.DataField <> monitorsGrid.CurrentColumn.DataField Then
                                            setAllOtherFields = False
                                        End If
                                    End If
                                Next
                                ' A row whose other columns are all null gets every DefaultValue.
                                ' A single non-null column other than the one being edited blocks
                                ' them all.
                                If setAllOtherFields = True Then
                                    For Each dc As C1DisplayColumn In monitorsGrid.Splits(monitorsGrid.SplitIndex).DisplayColumns
                                        Dim defn As mdlGridColumnDefinition = dc.Definition
                                        If defn.FieldIsNullOrEmpty("DefaultValue") = False Then
                                            monitorsGrid.Modelset.CurrentEntry(defn.DBColumnname) = defn("DefaultValue")
                                        End If
                                        defn = Nothing
                                    Next
                                End If
                                ' The row is refreshed whether or not any defaults were written.
                                monitorsGrid.RefreshRow()
                            End If
                        End If
                End Select
            End If

        End Sub

    End Class

End Namespace
