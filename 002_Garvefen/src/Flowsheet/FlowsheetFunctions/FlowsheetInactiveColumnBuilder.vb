Imports Garvefen.Flowsheet.FlowsheetFunctions.modFlowsheetEnums
Imports Garvefen.NNM

Namespace Flowsheet.FlowsheetFunctions
''' <summary>
''' AutoDual exposes the class to COM callers through a dual interface. Callers build the column in
''' steps and save it with Commit.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FlowsheetInactiveColumnBuilder

#Region "Private Variables"
    ''' <summary>
    ''' We store the data range so that we can decide whether to save numeric ranges.  If there are NOT warning ranges, then
    ''' we do not save the ranges.
    ''' </summary>
    Private WithEvents valueRangeDRAFT As mdlDataRange
    ''' <summary>
    ''' Draft side of each record. Each Add or Create call replaces these together with their live
    ''' counterparts, so a second call keeps only the last values.
    ''' </summary>
    Private WithEvents nnmColDescDRAFT As mdlColumnDescriptions
    Private WithEvents gridColDefDRAFT As mdlGridColumnDefinition


    ''' <summary>
    ''' Live side, kept in step with the draft fields above. Commit saves each live record right
    ''' after its draft counterpart and only when that draft validates.
    ''' </summary>
    Private WithEvents valueRange As mdlDataRange
    Private WithEvents nnmColDesc As mdlColumnDescriptions
    Private WithEvents gridColDef As mdlGridColumnDefinition
#End Region

#Region "Public Methods"

    Public Sub AddGridColumnDefinition(ByVal clinicalTableName As String, ByVal columnName As String, ByVal caption As String, ByVal userConfigurable As Boolean, ByVal copyForward As Boolean, _
                                Optional ByVal minWidth As Integer = 20, Optional ByVal maxWidth As Integer = 90, Optional ByVal desiredWidth As Integer = 30)
        '*******************************************************************************
        ' AddGridColumnDefinition
        '
        ' Comments : 
        '
        ' Parameters: clinicalTableName = the table on which the grid is based 
        '             columnName = the column you're adding to the grid
        '             caption = the caption you'd like to display for the column.  The caption can also change based on language.
        '             userConfigurable = lets you specify whether the user can configure whether to show or hide the column.  If the column
        '               is not configurable, the column will always be visible.
        '             copyForward = lets you specify whether the data for the column is copied forward automatically.  Generally, 
        '               you do not want this as most users don't expect data to be copied forward.  However, sometimes there are instances
        '               where you would want the data copied forward automatically so that doctors don't have to enter the same data every day.
        '              minWidth = the minimum (in characters) width that the column can be displayed in
        '              maxWidth = the maximum (in characters) width that the column can be displayed in
        '              desiredWidth = the desired width (in characters) for the column.  The thin the column represents the relative width
        '                compared to other columns in the group.
        '*******************************************************************************
        Try
            ' Every public method loads CurrentUser on entry and clears it in Finally, so it holds
            ' a user only for the length of one call.
            CurrentUser = NNMUser.LoadGarvefen

            ' Looked up by the clinical table name. Nothing means no draft grid exists for that
            ' table, and no definition is built.
            Dim gridDRAFTDef As mdlGridDefinition = FlowsheetGridDefinitions.gridDRAFTDefinitions(clinicalTableName)
            If gridDRAFTDef Is Nothing Then
                Throw New Exception("Could not locate draft grid for table: " & clinicalTableName)
            End If


            ' True builds the draft definition; the live one is built with False below.
            gridColDefDRAFT = mdlGridColumnDefinition.CreateGridColumnDefinition(True)

            With gridColDefDRAFT
                ' GridID, GridTable and DBTableName come from the grid definition's own fields,
                ' not directly from clinicalTableName.
                .FieldInt("GridID") = gridDRAFTDef.FieldInt("GridID")
                .FieldStr("GridTable") = gridDRAFTDef.FieldStr("TableName")
                .FieldStr("DBTableName") = gridDRAFTDef.FieldStr("TableName")
                .FieldStr("DbColumnName") = columnName
                .FieldStr("Caption") = caption
                .FieldBool("UserConfigurable") = userConfigurable
                .FieldInt("MinWidth") = minWidth
                .FieldInt("MaxWidth") = maxWidth
                ' desiredWidth is stored as Proportion, a width relative to the other columns in
                ' the group. The defaults are 20, 90 and 30 characters.
                .FieldInt("Proportion") = desiredWidth
                .FieldBool("CopyForward") = copyForward
            End With

            'We then need to make the column inactive since it is not yet ready for use
            FlowsheetFunctions.MakeColumnInactive(gridColDefDRAFT, Now.Date.AddYears(-50))

            ' The draft definition has already been built at this point. If this lookup fails,
            ' gridColDefDRAFT is set but gridColDef is not.
            Dim gridDef As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions(clinicalTableName)
            If gridDef Is Nothing Then
                Throw New Exception("Could not locate grid for table: " & clinicalTableName)
            End If
            gridColDef = mdlGridColumnDefinition.CreateGridColumnDefinition(False)

            With gridColDef
                .FieldInt("GridID") = gridDef.FieldInt("GridID")
                .FieldStr("GridTable") = gridDef.FieldStr("TableName")
                .FieldStr("DBTableName") = gridDef.FieldStr("TableName")
                .FieldStr("DbColumnName") = columnName
                .FieldStr("Caption") = caption
                .FieldBool("UserConfigurable") = userConfigurable
                .FieldInt("MinWidth") = minWidth
                .FieldInt("MaxWidth") = maxWidth
                .FieldInt("Proportion") = desiredWidth
                .FieldBool("CopyForward") = copyForward
            End With

            'We then need to make the column inactive since it is not yet ready for use
            FlowsheetFunctions.MakeColumnInactive(gridColDef, Now.Date.AddYears(-50))

        Catch ex As Exception
            ' The exception is shown and swallowed, so the caller carries on with the fields as
            ' they stand. A partly built pair is caught later by the checks in Commit.
            gridColDef = Nothing
            GenericErrorPrompt(ex)
        Finally
            ' CurrentUser is cleared even when an error was prompted.
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateMultiSelectColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal flowsheetListName As String, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateMultiSelectColumnDescription
        '
        ' Comments : Creates the nnm column description for a multi select column.  Where appropriate these final column descriptions
        '   should move into the NNM as much as possible so that they can be used throughout Garvefen.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             flowsheetListName = the name of the list that holds the values
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            ' Calling another Create method afterwards replaces both descriptions, so only the
            ' last call reaches Commit.
            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            ' SetValues takes, in order, organisation, table, column, column type, special type,
            ' list name, unit, decimal places and special modifier, then print label and tooltip.
            ' Slots that do not apply to a type are passed Nothing.
            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.MultiSelectList, GridSpecialColumnType.BPText, flowsheetListName, Nothing, Nothing, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.MultiSelectList, GridSpecialColumnType.BPText, flowsheetListName, Nothing, Nothing, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateNumericColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal unitOfMeasure As String, ByVal numDecimalPlaces As Integer, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateNumericColumnDescription
        '
        ' Comments : Creates the nnm column description for a numeric column.  Where appropriate these final column descriptions
        '   should move into the NNM as much as possible so that they can be used throughout Garvefen.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             unitOfMeasure = The abbreviation for the unit of measure ('ml', mEq', etc.)
        '             numDecimalPlaces = How many decimal places to show for the data
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            ' A Number column with no value range gets empty ranges created for it in Commit.
            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Number, GridSpecialColumnType.BPText, Nothing, unitOfMeasure, numDecimalPlaces, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Number, GridSpecialColumnType.BPText, Nothing, unitOfMeasure, numDecimalPlaces, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try

    End Sub

    Public Sub CreateColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal type As GridColumnType, Optional ByVal printLabel As String = "", Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateColumnDescription
        '
        ' Comments : Creates the nnm column description for a generic column (Date, Time, Text, etc.).  Where appropriate these final column descriptions
        '   should move into the NNM as much as possible so that they can be used throughout Garvefen.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             type = The column type
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, type, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, type, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateTextColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal maxLength As Integer, Optional ByVal printLabel As String = "", Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateTextColumnDescription
        '
        ' Comments : Creates the nnm column description for a text column.  This is a little different from the others
        '   because we must also specify the maximum length of the text.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             maxLength = The maximum length of the text to be displayed in the column
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Text, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)
            ' Text columns also store their maximum length on both copies, set after SetValues.
            nnmColDescDRAFT.FieldInt("MaxTextLength") = maxLength


            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Text, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)
            nnmColDesc.FieldInt("MaxTextLength") = maxLength

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateSpecialColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal specialType As GridSpecialColumnType, ByVal specialTypeModifier As String, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateSpecialColumnDescription
        '
        ' Comments : Creates the nnm column description for a special column.  Where appropriate these final column descriptions
        '   should move into the NNM as much as possible so that they can be used throughout Garvefen.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            ' This is the only Create method that takes the special type from the caller. The
            ' others always pass BPText.
            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Special, specialType, Nothing, Nothing, Nothing, specialTypeModifier, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Special, specialType, Nothing, Nothing, Nothing, specialTypeModifier, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateSingleSelectColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal flowsheetListName As String, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateSingleSelectColumnDescription
        '
        ' Comments : Creates the nnm column description for a single select column.  It also requires the name
        '   of the flowsheet list that holds the options for the single select list.
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             flowsheetListName = the name of the flowsheet list that holds the data for the single select column
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.SingleSelectList, GridSpecialColumnType.BPText, flowsheetListName, Nothing, Nothing, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.SingleSelectList, GridSpecialColumnType.BPText, flowsheetListName, Nothing, Nothing, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateDateColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateDateColumnDescription
        '
        ' Comments : Creates the nnm column description for a date column.  
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Date, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Date, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    Public Sub CreateTimeDateColumnDescription(ByVal tableName As String, ByVal columnName As String, ByVal printLabel As String, Optional ByVal toolTip As String = "")
        '*******************************************************************************
        ' CreateTimeDateColumnDescription
        '
        ' Comments : Creates the nnm column description for a time (date and time) column.  
        '
        ' Parameters: tableName = The clinical table name that the column shows data for
        '             columnName = The column that the grid column will show data for
        '             printLabel = the label to print next to the value of the column
        '             toolTip = the tooltip that should be displayed when the user hovers over the column on the flowsheet
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            nnmColDescDRAFT = ColumnDescriptions.CreateNewDRAFTColDesc

            ' Time columns use GridColumnType.Time and hold both date and time.
            nnmColDescDRAFT.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Time, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

            nnmColDesc = ColumnDescriptions.CreateNewColDesc

            nnmColDesc.SetValues(CurrentUser.OrgID, tableName, columnName, GridColumnType.Time, GridSpecialColumnType.BPText, Nothing, Nothing, Nothing, Nothing, printLabel, toolTip)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Both ranges are created with no limits assigned, and Commit validates and saves them as they
    ''' are. Calling this after AddValueRange replaces the filled ranges with empty ones.
    ''' </summary>
    Public Sub AddEmptyValueRange(ByVal tableName As String, ByVal columnName As String)
        '*******************************************************************************
        ' AddEmptyValueRange
        '
        ' Comments : Adds an empty value range that is used when the user does not specify
        '   value ranges.
        '
        ' Parameters: tablename = The clinical table name corresponding to the column
        '             columnName = The column that the grid column will show data for
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            valueRangeDRAFT = NNMDataRangeChecking.msDRAFTDataRanges.CreateDataRange(tableName, columnName)

            valueRange = NNMDataRangeChecking.msDataRanges.CreateDataRange(tableName, columnName)


        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The limits are passed in ascending order and stored in both the draft and live range. For
    ''' example: absolute 0 and 300, critical 40 and 180, warning 60 and 100. This method does not
    ''' check that the six values ascend.
    ''' </summary>
    Public Sub AddValueRange(ByVal tableName As String, ByVal columnName As String, ByVal absoluteLow As Double, ByVal criticalLow As Double, ByVal warningLow As Double, ByVal warningHigh As Double, ByVal criticalHigh As Double, ByVal absoluteHigh As Double)
        '*******************************************************************************
        ' AddValueRange
        '
        ' Comments : Adds a value range specified by the user.  The ranges are used to
        '   show warnings if data is outside of acceptable ranges.
        '
        ' Parameters: tableName = The clinical table name corresponding to the column
        '             columnName = The column that the grid column will show data for
        '             absoluteLow = The minimum value allowed for the value
        '             criticalLow = The value below which data is a critical concern
        '             warningLow = The value below which data is of moderate concern
        '             warningHigh = The value above which data is of moderate concern
        '             criticalHigh = The value above which data is a critical concern
        '             absoluteHigh = The maximum value allowed for the value
        '*******************************************************************************
        Try
            CurrentUser = NNMUser.LoadGarvefen

            valueRangeDRAFT = NNMDataRangeChecking.msDRAFTDataRanges.CreateDataRange(tableName, columnName)

            With valueRangeDRAFT
                .FieldDouble("AbsoluteLowerLimit") = absoluteLow
                .FieldDouble("AbsoluteUpperLimit") = absoluteHigh
                .FieldDouble("CriticalLowerLimit") = criticalLow
                .FieldDouble("CriticalUpperLimit") = criticalHigh
                .FieldDouble("WarningLowerLimit") = warningLow
                .FieldDouble("WarningUpperLimit") = warningHigh
            End With

            valueRange = NNMDataRangeChecking.msDataRanges.CreateDataRange(tableName, columnName)

            With valueRange
                .FieldDouble("AbsoluteLowerLimit") = absoluteLow
                .FieldDouble("AbsoluteUpperLimit") = absoluteHigh
                .FieldDouble("CriticalLowerLimit") = criticalLow
                .FieldDouble("CriticalUpperLimit") = criticalHigh
                .FieldDouble("WarningLowerLimit") = warningLow
                .FieldDouble("WarningUpperLimit") = warningHigh
            End With

        Catch ex As Exception
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other methods this one has no Try block, so every exception reaches the caller.
    ''' The code type is committed at once, by its own Commit, not by this class's Commit.
    ''' </summary>
    Public Sub AddFlowsheetCodesList(ByVal listName As String)
        '*******************************************************************************
        ' AddFlowsheetCodesList
        '
        ' Comments : Adds a flowsheet codes list at the organization level.  It makes the typeid
        '   and codetype value the same as the value given.  
        '
        ' Parameters: listName = The text that will be used for the type id and code type of the 
        '             code type added to the database.  It is HIGHLY suggested that this value starts
        '             with ISO
        '*******************************************************************************
        CurrentUser = NNMUser.LoadGarvefen

        ' The check is case-insensitive because of ToLower, so "ISO", "Iso" and "iso" all pass. A
        ' Nothing listName throws before the check.
        If Not listName.ToLower.StartsWith("iso") Then
            Throw New Exception("List Names should start with the prefix Iso   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        ' TypeID and CodeType both receive the same listName.
        Dim codeType As mdlFlowsheetCodeType = New mstFlowsheetCodeType().NewEntry
        codeType("TypeID") = listName
        codeType("CodeType") = listName

        If codeType.ValidateEntryForCommit Then
            codeType.Commit()
        Else
            ' A validation failure is raised as an exception carrying the entry's own error
            ' description.
            Throw New Exception(codeType.Err.Description)
        End If


    End Sub

    Public Overloads Sub Commit()
        '*******************************************************************************
        ' COMMIT
        '
        ' Comments : Saves all of the changes permanently.
        '*******************************************************************************
        Dim trans As IDbTransaction = Nothing
        Try
            CurrentUser = NNMUser.LoadGarvefen

            ' Only the live definition is checked. AddGridColumnDefinition assigns gridColDef
            ' after gridColDefDRAFT, so a non-Nothing gridColDef means the draft was built too. If
            ' the live grid lookup failed, gridColDef stays Nothing and Commit stops here.
            If gridColDef Is Nothing Then
                Throw New NotSupportedException("You must create the grid column definition by calling .AddColumnDefinition")
            End If

            If nnmColDescDRAFT Is Nothing Then
                Throw New NotSupportedException("You must create the nnm column description by calling one of the CreateColumnDescription functions.")
            End If

            ' A Number column with no range from AddValueRange or AddEmptyValueRange still gets an
            ' empty draft and live range, keyed by the names stored in each description. Any other
            ' column type with no range saves no range at all.
            If valueRangeDRAFT Is Nothing Then
                If nnmColDescDRAFT.Type = GridColumnType.Number Then
                    valueRangeDRAFT = NNMDataRangeChecking.msDRAFTDataRanges.CreateDataRange(nnmColDescDRAFT.FieldStr("NNMTableName"), nnmColDescDRAFT.FieldStr("NNMColumnName"))

                    valueRange = NNMDataRangeChecking.msDataRanges.CreateDataRange(nnmColDesc.FieldStr("NNMTableName"), nnmColDesc.FieldStr("NNMColumnName"))
                End If
            End If

            ' An open transaction is reused if one exists; otherwise one is begun on
            ' GetConnection. Either way this method commits or rolls it back, so a caller's open
            ' transaction ends here.
            trans = CnGetTransaction()

            If trans Is Nothing Then
                trans = GenericADO.CnBeginTransaction(GetConnection)
            End If


            ' This is always true here, because the check above throws when the draft description
            ' is missing.
            If Not (nnmColDescDRAFT Is Nothing) Then
                ' Only the draft copy is validated. The live copy is committed unchecked because
                ' every Create method fills both copies with the same arguments.
                If nnmColDescDRAFT.ValidateEntryForCommit() Then
                    nnmColDescDRAFT.Commit()

                    nnmColDesc.Commit()
                Else
                    ' Rollback undoes the descriptions, ranges or definitions already written in
                    ' this transaction. The steps run in this order: descriptions, then ranges,
                    ' then grid column definitions.
                    trans.Rollback()

                    Throw New Exception(nnmColDescDRAFT.Err.Description)
                End If
            End If

            ' The range is Nothing only for non-Number columns that never received one.
            If Not valueRangeDRAFT Is Nothing Then
                If valueRangeDRAFT.ValidateEntryForCommit Then
                    valueRangeDRAFT.Commit()

                    valueRange.Commit()
                Else
                    trans.Rollback()

                    Throw New Exception(valueRangeDRAFT.Err.Description)
                End If
            End If

            ' This is always true once gridColDef passed the check above.
            If Not (gridColDefDRAFT Is Nothing) Then
                If gridColDefDRAFT.ValidateEntryForCommit Then
                    gridColDefDRAFT.Commit()

                    gridColDef.Commit()
                Else
                    trans.Rollback()

                    Throw New Exception(gridColDefDRAFT.Err.Description)
                End If
            End If

            ' Reached only when every validation passed. This is the point where all six records
            ' are saved together.
            trans.Commit()
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller cannot tell from this
            ' method whether anything was saved.
            If trans IsNot Nothing AndAlso trans.Connection IsNot Nothing Then
                trans.Rollback()
            End If
            GenericErrorPrompt(ex)
        Finally
            CurrentUser = Nothing
        End Try
    End Sub
#End Region
End Class
End Namespace
