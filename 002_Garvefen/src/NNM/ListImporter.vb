' Merges list entries from a DataTable or from a quoted, comma-separated text file into a
' database-backed list, and writes a list back out in that same file layout. The constructor picks
' one strategy object. A table named FHHProblemList gets a strategy that loads the table through
' its own data adapter, and every other list goes through clsListBase. Every MergeList overload
' ends in the strategy's MergeList. The file overloads first parse the text into a clone of the
' strategy's ListDataTable, so the list's own column layout defines the file format. Expected
' failures are stored in Err, while unexpected exceptions go to GenericErrorPrompt and the Boolean
' functions then return their default, False.
Option Explicit On
Option Strict On
Imports Garvefen
Namespace NNM
<System.Runtime.InteropServices.ComVisible(False)> Public Class ListImporter

#Region " Interfaces "
    ''' <summary>
    ''' Contract shared by both strategies: ListDataTable is the target list's rows, which import
    ''' clones for its schema and export reads. MergeList adds the unmatched source rows and reports
    ''' counts and per-row errors through its ByRef arguments.
    ''' </summary>
    Private Interface IListImporterStrategy
        ReadOnly Property ListDataTable() As DataTable
        Function MergeList(ByRef dtToMerge As DataTable, ByRef SourceRecNum As Integer, ByRef MergedRecNum As Integer, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean
    End Interface
#End Region

#Region " Private Classes "
    ''' <summary>
    ''' Strategy for ordinary lists, which delegates matching, row import, validation, commit and
    ''' row deletion to a clsListBase instance.
    ''' </summary>
    Private Class ListBaseImporterStrategy
        Implements IListImporterStrategy
        Private _list As clsListBase
        Private _importer As ListImporter
        Private Property List() As clsListBase
            Get
                Return _list
            End Get
            Set(ByVal Value As clsListBase)
                _list = Value
            End Set
        End Property
        Public Property Importer() As ListImporter
            Get
                Return _importer
            End Get
            Set(ByVal Value As ListImporter)
                _importer = Value
            End Set
        End Property
        Public ReadOnly Property ListDataTable() As DataTable Implements IListImporterStrategy.ListDataTable
            Get
                Return List.DataView.Table
            End Get
        End Property
        Public Sub New(ByVal Importer As ListImporter)
            ' Builds a fresh clsListBase from the importer's connection, application, user and
            ' table name.
            Me.New(Importer, New clsListBase(Importer.Connection, Importer.AppDb, Importer.UserID, Importer.TableName, ""))
        End Sub
        Public Sub New(ByVal Importer As ListImporter, ByVal List As clsListBase)
            MyBase.New()
            Try
                Me.Importer = Importer
                Me.List = List
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
        ''' <summary>
        ''' Returns True once every source row has been handled, even if some rows failed; those
        ''' rows appear in DataRowErrorList. For example, 5 source rows with 2 already present and 1
        ''' failing validation give SourceRecNum 5, MergedRecNum 2 and one error entry.
        ''' </summary>
        Public Function MergeList(ByRef dt As DataTable, ByRef SourceRecNum As Integer, ByRef MergedRecNum As Integer, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean Implements IListImporterStrategy.MergeList
            Try
                ' The connection must be open before any commit; failing that, the exception is
                ' reported and the function returns False.
                If Not EnsureCnOpen(List.Connection, False) Then Throw New ExceptionDBUnavailable(List.Connection)
                ' A new dictionary replaces whatever the caller passed in, so errors from an
                ' earlier merge are not carried over.
                DataRowErrorList = New Dictionary(Of DataRow, ErrBase)
                SourceRecNum = dt.Rows.Count
                MergedRecNum = 0
                For Each SourceRow As DataRow In dt.Rows
                    Dim Found As Boolean = False
                    ' Linear scan of every target row for each source row; the first match wins.
                    For Each TargetRow As DataRow In ListDataTable.Rows
                        If List.ListEntryMatches(SourceRow, TargetRow) Then
                            Found = True
                            ' When the caller added a NewKey column, it receives the list ID of
                            ' the matching existing entry, so references to the source row can be
                            ' remapped to it.
                            If dt.Columns.Contains(ListImporter.NewKeyColName) = True Then
                                SourceRow(ListImporter.NewKeyColName) = TargetRow(List.ListIDColName)
                            End If
                            Exit For
                        End If
                    Next
                    If Found = False Then
                        ' Only rows with no match are imported; committed new rows are the only
                        ' ones counted in MergedRecNum.
                        Dim NewRow As DataRow = List.ImportRow(SourceRow)
                        If List.ValidateRowForCommit(NewRow) Then
                            If List.CommitRow Then
                                If dt.Columns.Contains(ListImporter.NewKeyColName) = True Then
                                    SourceRow(ListImporter.NewKeyColName) = NewRow(List.ListIDColName)
                                End If
                                MergedRecNum += 1
                            Else
                                ' A failed commit or validation records the list's error against
                                ' the source row and removes the imported row, so the failed row
                                ' does not stay in the list.
                                DataRowErrorList.Add(SourceRow, List.Err)
                                List.DeleteRow()
                            End If
                        Else
                            DataRowErrorList.Add(SourceRow, List.Err)
                            List.DeleteRow()
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Strategy for the FHHProblemList table, which loads the whole table itself and commits each
    ''' new row through an mdlFHHProblemCode model that shares this strategy's data adapter.
    ''' </summary>
    Private Class FHHProblemCodesImporterStrategy
        Implements IListImporterStrategy
        Private _importer As ListImporter
        Private _dt As DataTable
        Private _da As System.Data.Common.DbDataAdapter
        Public Property Importer() As ListImporter
            Get
                Return _importer
            End Get
            Set(ByVal Value As ListImporter)
                _importer = Value
            End Set
        End Property
        Private ReadOnly Property DataAdapter() As System.Data.Common.DbDataAdapter
            Get
                Return _da
            End Get
        End Property
        Public ReadOnly Property ListDataTable() As DataTable Implements IListImporterStrategy.ListDataTable
            Get
                Return _dt
            End Get
        End Property
        Public Sub New(ByVal Importer As ListImporter)
            MyBase.New()
            Try
                Me.Importer = Importer
                If Not EnsureCnOpen(Me.Importer.Connection, False) Then Throw New ExceptionDBUnavailable(Me.Importer.Connection)
                ' Fills _dt with all rows and builds _da, which each model later uses for its
                ' commit.
                CreateDaAndFillDs(_da, Me.Importer.Connection, "SELECT * FROM FHHProblemList", DaCommands.dacAll, True, _dt, Nothing, False)
                ' Sets DataTable's non-public SuspendEnforceConstraints property to True through
                ' reflection on the loaded table.
                GetType(DataTable).GetProperty("SuspendEnforceConstraints", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(ListDataTable, True, Nothing)
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
        Public Function MergeList(ByRef dt As DataTable, ByRef SourceRecNum As Integer, ByRef MergedRecNum As Integer, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean Implements IListImporterStrategy.MergeList
            Try
                If Not EnsureCnOpen(Importer.Connection, False) Then Throw New ExceptionDBUnavailable(Importer.Connection)
                DataRowErrorList = New Dictionary(Of DataRow, ErrBase)
                SourceRecNum = dt.Rows.Count
                MergedRecNum = 0
                For Each SourceRow As DataRow In dt.Rows
                    Dim Found As Boolean = False
                    For Each TargetRow As DataRow In ListDataTable.Rows
                        ' Entries match when their FHHProblem text is equal ignoring case; for
                        ' example, "apnea" matches "APNEA".
                        If DbStr(SourceRow("FHHProblem")).ToUpper = DbStr(TargetRow("FHHProblem")).ToUpper Then
                            Found = True
                            If dt.Columns.Contains(ListImporter.NewKeyColName) = True Then
                                SourceRow(ListImporter.NewKeyColName) = TargetRow("ListID")
                            End If
                            Exit For
                        End If
                    Next
                    If Found = False Then
                        ' ImportRow appends a copy to the end of the table, so the last row is
                        ' taken as the new entry.
                        ListDataTable.ImportRow(SourceRow)
                        Dim NewRow As DataRow = ListDataTable.Rows(ListDataTable.Rows.Count - 1)
                        ' The model is built around that appended row and the shared adapter, and
                        ' it handles validation, commit and deletion of the row.
                        Dim List As New mdlFHHProblemCode(New ModelDataSeed(Importer.Connection, Importer.AppDb, Importer.UserID, Nothing, DataAdapter, NewRow))
                        If List.ValidateEntryForCommit Then
                            If List.Commit Then
                                If dt.Columns.Contains(ListImporter.NewKeyColName) = True Then
                                    ' The new entry's ListID is written back to NewKey only after
                                    ' a successful commit.
                                    SourceRow(ListImporter.NewKeyColName) = NewRow("ListID")
                                End If
                                MergedRecNum += 1
                            Else
                                DataRowErrorList.Add(SourceRow, List.Err)
                                List.Delete()
                            End If
                        Else
                            DataRowErrorList.Add(SourceRow, List.Err)
                            List.Delete()
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Function
    End Class
#End Region

#Region " Private Class Members "
    ''' <summary>
    ''' Name of the optional column in the source table that MergeList fills with the target list ID
    ''' for each source row, whether matched or newly added.
    ''' </summary>
    Public Const NewKeyColName As String = "NewKey"
    ''' <summary>
    ''' Set once by a constructor; every merge and export goes through it.
    ''' </summary>
    Private _listImporterStrategy As IListImporterStrategy
    Private _cn As IDbConnection
    Private _appDb As GarvefenAppsEnum
    Private _userID As String
    Private _tableName As String
    ''' <summary>
    ''' Last expected failure, set by file reading, parsing and export; cleared only by ClearError.
    ''' </summary>
    Private _err As ErrBase
#End Region

#Region " Public Properties "
    Private Property ListImporterStrategy() As IListImporterStrategy
        Get
            Return _listImporterStrategy
        End Get
        Set(ByVal Value As IListImporterStrategy)
            _listImporterStrategy = Value
        End Set
    End Property
    Public ReadOnly Property Connection() As IDbConnection
        Get
            Return _cn
        End Get
    End Property
    Public ReadOnly Property AppDb() As GarvefenAppsEnum
        Get
            Return _appDb
        End Get
    End Property
    Public ReadOnly Property UserID() As String
        Get
            Return _userID
        End Get
    End Property
    Public ReadOnly Property TableName() As String
        Get
            Return _tableName
        End Get
    End Property
    Public Property Err() As ErrBase
        Get
            Return _err
        End Get
        Set(ByVal Value As ErrBase)
            _err = Value
        End Set
    End Property
    Public Sub ClearError()
        _err = Nothing
    End Sub
#End Region

#Region " Constructors "
    ''' <summary>
    ''' The table name selects the strategy. FHHProblemList, in any letter case, gets the dedicated
    ''' strategy, and Exit Sub keeps the general strategy from replacing it.
    ''' </summary>
    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal TableName As String)
        MyBase.New()
        Try
            _cn = Cn
            _appDb = App
            _userID = UserID
            _tableName = TableName
            If TableName.ToLower = "FHHProblemList".ToLower Then
                ListImporterStrategy = New FHHProblemCodesImporterStrategy(Me)
                Exit Sub
            End If
            ListImporterStrategy = New ListBaseImporterStrategy(Me)
        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Takes connection, application, user and table name from an existing list and reuses that
    ''' list object rather than building a new one.
    ''' </summary>
    Public Sub New(ByVal List As clsListBase)
        MyBase.New()
        Try
            _cn = List.Connection
            _appDb = List.Application
            _userID = List.UserID
            _tableName = List.TableName
            ListImporterStrategy = New ListBaseImporterStrategy(Me, List)
        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
#End Region

#Region " Merge List Functions "
    ''' <summary>
    ''' The literal zeros are passed by reference as temporaries, so the counts are discarded.
    ''' </summary>
    Public Function MergeList(ByRef dt As DataTable, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean
        Return MergeList(dt, 0, 0, DataRowErrorList)
    End Function
    Public Function MergeList(ByRef dt As DataTable, ByRef SourceRecNum As Integer, ByRef MergedRecNum As Integer, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean
        Return ListImporterStrategy.MergeList(dt, SourceRecNum, MergedRecNum, DataRowErrorList)
    End Function
    Public Function MergeList(ByVal FileName As String, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean
        Return MergeList(FileName, 0, 0, DataRowErrorList)
    End Function
    ''' <summary>
    ''' Parses the file first; a read or format failure returns False with Err set, before any
    ''' database work.
    ''' </summary>
    Public Function MergeList(ByVal FileName As String, ByRef SourceRecNum As Integer, ByRef MergedRecNum As Integer, ByRef DataRowErrorList As Dictionary(Of DataRow, ErrBase)) As Boolean
        Dim dt As New DataTable
        If Not CreateDtFromCSVFile(FileName, dt) Then Return False
        Return MergeList(dt, SourceRecNum, MergedRecNum, DataRowErrorList)
    End Function
#End Region

#Region " CSV File Functions "
    ''' <summary>
    ''' Returns True and replaces dt only when at least one row was parsed. Every failure sets Err
    ''' and leaves dt as it was.
    ''' </summary>
    Protected Function CreateDtFromCSVFile(ByVal FileName As String, ByRef dt As DataTable) As Boolean
        Try
            ' Clears any earlier error so that Err reflects only this call.
            ClearError()
            Dim oStreamReader As System.IO.StreamReader = Nothing
            Dim sCsvFileData As String
            Try
                ' UTF-8 is the default encoding, and the byte-order mark, if present, selects the
                ' encoding instead.
                oStreamReader = New System.IO.StreamReader(FileName, System.Text.Encoding.UTF8, True)
                sCsvFileData = oStreamReader.ReadToEnd
            Catch ex As Exception
                sCsvFileData = ""
                Err = New ErrBase("Error Reading File", "Unable to read the file '" & FileName & "'.")
                Return False
            Finally
                If oStreamReader IsNot Nothing Then
                    oStreamReader.Close()
                End If
            End Try
            ' The clone copies the list's columns and types without its rows, so parsed values are
            ' typed to match the list.
            Dim dtOut As DataTable = ListImporterStrategy.ListDataTable.Clone
            Try
                Dim iLineEnd, iColNum As Integer
                Do
                    ' Rows are split on vbNewLine (CRLF), the same break that ExportToFile writes.
                    iLineEnd = sCsvFileData.IndexOf(vbNewLine)
                    Dim aValues() As String
                    If iLineEnd < 0 Then  'When there is only one line or this is the last line; iLineEnd = -1
                        ' The first and last characters are taken to be the outer quotes. What
                        ' remains is split on the quote-comma-quote sequence, so "A","B" becomes
                        ' A","B and then the values A and B.
                        aValues = System.Text.RegularExpressions.Regex.Split(sCsvFileData.Substring(1, sCsvFileData.Length - 2), """,""")
                        sCsvFileData = ""
                    Else
                        ' For a line of length 7 followed by CRLF, iLineEnd is 7 and Substring(1,
                        ' 5) keeps the text between the outer quotes.
                        aValues = System.Text.RegularExpressions.Regex.Split(sCsvFileData.Substring(1, (iLineEnd - 2)), """,""")
                        ' Drops the parsed line and its CRLF; the loop ends when nothing is left.
                        sCsvFileData = sCsvFileData.Substring(iLineEnd + vbNewLine.Length)
                    End If
                    If aValues IsNot Nothing AndAlso aValues.Length > 0 Then
                        With dtOut
                            Dim drNew As DataRow = .NewRow
                            ' iColNum counts the auto-increment and expression columns skipped so
                            ' far. The file has no values for these columns, so value index =
                            ' column index − iColNum. With columns ListID (auto), Name and Code,
                            ' column 1 reads value 0.
                            iColNum = 0
                            'Note: this loop is not going to work for tables with multiple auto increment columns
                            For iCol As Integer = 0 To Math.Min((.Columns.Count - 1), aValues.Length)
                                ' These columns are skipped because ExportToFile never writes
                                ' them.
                                If .Columns.Item(iCol).AutoIncrement = True Or .Columns.Item(iCol).Expression.Length > 0 Then
                                    iColNum += 1
                                    Continue For
                                End If
                                Dim sValStr As String = aValues(iCol - iColNum).Substring(0, aValues(iCol - iColNum).Length)
                                ' An empty value leaves the column at its default in the new row.
                                If sValStr = "" Then Continue For
                                Dim colType As System.Type = .Columns.Item(iCol).DataType
                                ' CDate and the numeric conversions use the current culture. A
                                ' value that fails to convert throws and is reported as an invalid
                                ' format. Columns of any type not listed here, such as Decimal,
                                ' are converted by the type's converter.
                                If colType Is GetType(System.String) Then
                                    drNew.Item(iCol) = sValStr
                                ElseIf colType Is GetType(Date) Then
                                    drNew.Item(iCol) = CDate(sValStr)
                                ElseIf colType Is GetType(Byte) Then
                                    drNew.Item(iCol) = CByte(sValStr)
                                ElseIf colType Is GetType(Short) Then
                                    drNew.Item(iCol) = CShort(sValStr)
                                ElseIf colType Is GetType(Integer) Then
                                    drNew.Item(iCol) = CInt(sValStr)
                                ElseIf colType Is GetType(Long) Then
                                    drNew.Item(iCol) = CLng(sValStr)
                                ElseIf colType Is GetType(Single) Then
                                    drNew.Item(iCol) = CSng(sValStr)
                                ElseIf colType Is GetType(Double) Then
                                    drNew.Item(iCol) = CDbl(sValStr)
                                ElseIf colType Is GetType(Boolean) Then
                                    drNew.Item(iCol) = CBool(sValStr)
                                Else
                                    drNew.Item(iCol) = System.ComponentModel.TypeDescriptor.GetConverter(colType).ConvertFromString(sValStr)
                                End If
                            Next
                            ' A row is added after its values are set, so a conversion failure
                            ' aborts the whole parse and no partial row is added.
                            .Rows.Add(drNew)
                        End With
                    End If
                Loop While sCsvFileData <> ""
            Catch ex As Exception
                Dim strMessage As String = ""
                strMessage &= "The list you attempted to import is in an invalid format.  This may be because the file is corrupt, it was not exported from {0}, or it is was exported from a version of {0} that is not compatiable with this current instance." & vbNewLine
                strMessage &= vbNewLine
                strMessage &= "The error returned: " & ex.Message & vbNewLine
                strMessage &= vbNewLine
                strMessage &= "Please check the source of the list and try exporting it again."
                ' {0} becomes the application name chosen from AppDb.
                Err = New ErrBase("Error Reading File", String.Format(strMessage, IfStr(AppDb = GarvefenAppsEnum.appNeodata, "NeoData", "Neonatal Notes Manager")))
                Return False
            End Try
            ' A file that parses to no rows is treated as an error.
            If dtOut.Rows.Count = 0 Then
                Err = New ErrBase("File Empty", "The file did not contain any list entries.")
                Return False
            End If
            dt = dtOut
            Return True
        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function
    ''' <summary>
    ''' Writes each live row as quoted values separated by commas, in column order, using the same
    ''' column skipping as import. Returns True only after the file is written. An empty list or a
    ''' failed write sets Err; if no text is produced, the function returns its default, False.
    ''' </summary>
    Public Function ExportToFile(ByVal FileName As String) As Boolean
        Try
            Dim Output As String = ""
            Dim ValueList As DataTable = ListImporterStrategy.ListDataTable
            If ValueList.Rows.Count = 0 Then
                Err = New ErrBase("List Empty", "Cannot export an empty list.")
                Return False
            End If
            For RowNum As Integer = 0 To (ValueList.Rows.Count - 1)
                ' One buffer per row; 4000 is only the starting capacity.
                Dim RowValuesString As New System.Text.StringBuilder(4000)
                ' Deleted rows are left out, so rows removed but not yet committed are not
                ' exported.
                If (ValueList.Rows(RowNum).RowState <> DataRowState.Deleted) And (ValueList.Rows(RowNum).RowState <> DataRowState.Detached) Then
                    'Note: this loop is not going to work for tables with multiple auto increment columns
                    For iCol As Integer = 0 To (ValueList.Columns.Count - 1)
                        If ValueList.Columns.Item(iCol).AutoIncrement = True Or ValueList.Columns.Item(iCol).Expression.Length > 0 Then Continue For
                        If RowValuesString.Length > 0 Then
                            RowValuesString.Append(",")
                        End If
                        ' Each value is wrapped in quotes and its text is not altered; DBNull is
                        ' written as an empty pair of quotes, which import leaves at the column
                        ' default.
                        RowValuesString.Append("""")
                        If Not IsDBNull(ValueList.Rows(RowNum).Item(iCol)) Then
                            RowValuesString.Append(DbStr(ValueList.Rows(RowNum).Item(iCol)))
                        End If
                        RowValuesString.Append("""")
                    Next
                    ' A row whose columns were all skipped produces no line.
                    If RowValuesString.Length > 0 Then
                        If Output <> "" Then Output &= vbNewLine
                        Output &= RowValuesString.ToString
                    End If
                End If
            Next
            ValueList = Nothing
            If Output <> "" Then
                Dim oStreamWriter As System.IO.StreamWriter = Nothing
                Try
                    oStreamWriter = New System.IO.StreamWriter(FileName, False, System.Text.Encoding.UTF8)
                    ' The file ends with vbNewLine (CRLF), the break the import splits rows on. Import
                    ' stops once the remaining text is empty, so no blank trailing row is read.
                    oStreamWriter.Write(Output & vbNewLine)
                    Return True
                Catch ex As Exception
                    Err = New ErrBase("Error Writing File", "Unable to write to the file '" & FileName & "'.")
                    Return False
                Finally
                    If oStreamWriter IsNot Nothing Then
                        oStreamWriter.Flush()
                        oStreamWriter.Close()
                    End If
                End Try
            End If
        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function
#End Region

End Class
End Namespace
