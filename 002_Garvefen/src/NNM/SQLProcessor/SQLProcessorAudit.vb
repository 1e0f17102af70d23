' Decides how database rows appear in audit logging: which columns are left out, which columns are
' shown under another name, and what key string identifies a row. SkipField and RenameColumn each
' answer for one table and column, matching names without regard to case, and SkippedColumns and
' RenamedColumns apply them across a DataTable's columns. The list of flowsheet tables is read
' once from GridSplitDefinitions and kept in a module field that SkipField and both key builders
' share, so the first of them to need it triggers a database query. AuditTableKeyOverride builds a
' compact key from row values, and AuditTableKeyLiteralsOverride builds the same fields in the
' same order with labels. Both read Original values for deleted rows.
Imports System.Collections.Specialized
Imports Garvefen.NNM
Namespace NNM.SQLProcessor
Public Module SQLProcessorAudit

    ''' <summary>
    ''' determine whether or not an entire table should be skipped for audit purposes
    ''' </summary>
    Public Function SkipTableAudit(TableName As String) As Boolean
        ' Returns False for any table name, so no table is ever skipped as a whole.
        Return False
    End Function
    ''' <summary>
    ''' Walks the table's columns in order and collects each name that SkipField flags for this
    ''' table. Names keep the DataTable's own casing, and the list is empty when nothing is skipped.
    ''' </summary>
    Public Function SkippedColumns(dt As DataTable, TableName As String) As List(Of String)
        Dim rv As New List(Of String)
        For Each dc As DataColumn In dt.Columns
            If SkipField(TableName, dc.ColumnName) Then
                rv.Add(dc.ColumnName)
            End If
        Next
        Return rv
    End Function
    ''' <summary>
    ''' Lower-cased GridTable names. The field stays Nothing until the first lookup, is then filled
    ''' once, and is not refreshed for the life of the process.
    ''' </summary>
    Private _flowsheetTableNames As List(Of String)
    ''' <summary>
    ''' Loads the names lazily on the current transaction connection from CnGetTransaction. Callers
    ''' compare lower-cased table names against this list, so each entry is lower-cased too.
    ''' </summary>
    Private Function FlowsheetTableNames() As List(Of String)
        If _flowsheetTableNames Is Nothing Then
            Dim dt As DataTable = Nothing
            CreateAndFillDt("select distinct GridTable from GridSplitDefinitions", dt, CnGetTransaction())
            ' The list is created only after the query returns, so if CreateAndFillDt throws, the
            ' field stays Nothing and the next call tries the query again.
            _flowsheetTableNames = New List(Of String)
            For Each dr As DataRow In dt.Rows
                _flowsheetTableNames.Add(DbStr(dr("GridTable")).ToLower())
            Next
        End If
        Return _flowsheetTableNames
    End Function
    ''' <summary>
    ''' Table-specific exclusions are checked first, and a match returns True at once. A table that
    ''' has a Case here but no matching field continues after the outer End Select to the flowsheet
    ''' check, so both rules apply to it. For example, ("Vitals", "AdmitID") gives True, while
    ''' ("Vitals", "Pulse") goes on to the flowsheet test.
    ''' </summary>
    Public Function SkipField(ByVal TableName As String, ByVal FieldName As String) As Boolean
        Select Case LCase(TableName)
            Case "bloodculture", "urineculture", "spinalfluidculture", "trachealaspirateculture"
                Select Case LCase(FieldName)
                    Case "drawnon", "labtext"
                        Return True
                End Select
            Case "nrsbloodgases"
                Select Case LCase(FieldName)
                    Case "revision", "revised"
                        Return True
                End Select
            Case "specialexam"
                Select Case LCase(FieldName)
                    Case "labtext"
                        Return True
                End Select
            Case "nrsassessments"
                Select Case LCase(FieldName)
                    Case "neuromotorresp"
                        Return True
                End Select
            Case "infantreferrals"
                Select Case LCase(FieldName)
                    Case "apptkept"
                        Return True
                End Select
            Case "ctscans", "headultrasound"
                Select Case LCase(FieldName)
                    Case "examon"
                        Return True
                End Select
            Case "urinalysis"
                Select Case LCase(FieldName)
                    Case "oldprotein", "oldnitrate", "oldlucocyte", "oldrbc", "oldcast", "oldbacteria", "oldleucocyte2"
                        Return True
                End Select
            Case "infantlines"
                Select Case LCase(FieldName)
                    Case "timestarted", "timestopped", "description"
                        Return True
                End Select
            Case "infantmedications"
                Select Case LCase(FieldName)
                    Case "problemid", "timestarted", "timeended", "calculationperweight", "doctorgroupid", "dosageweight"
                        Return True
                End Select
            Case "infantbloodscreens"
                Select Case LCase(FieldName)
                    Case "doctorgroupid", "reminderid", "bloodscreennumber"
                        Return True
                End Select
            Case "infantprocedures"
                Select Case LCase(FieldName)
                    Case "locationid",
                        "departmentid",
                        "roomnumber",
                        "numberfield1",
                        "numberfield2",
                        "numberfield3",
                        "yesnofield1",
                        "yesnofield2",
                        "yesnofield3",
                        "textfield1",
                        "textfield2",
                        "textfield3",
                        "procedureorder",
                        "infantproblemid",
                        "continueafterdischarge"
                        Return True
                End Select
            Case "infanto2therapyruns"
                Select Case LCase(FieldName)
                    Case "doctorgroupidorderedby"
                        Return True
                End Select
            Case "infantproblems"
                Select Case LCase(FieldName)
                    Case "numberfield1",
                         "numberfield2",
                         "numberfield3",
                         "yesnofield1",
                         "yesnofield2",
                         "yesnofield3",
                         "textfield1",
                         "textfield2",
                         "textfield3",
                         "billingpriority",
                         "dateresolved",
                         "timeresolved"
                        Return True
                End Select
            Case "infantadmits"
                Select Case LCase(FieldName)
                    Case "patientid",
                         "dateteamreturned"
                        Return True
                End Select
            Case "vitals"
                Select Case LCase(FieldName)
                    Case "admitid"
                        Return True
                End Select
            Case "infantdepartmentstays"
                Select Case LCase(FieldName)
                    Case "admitid", "patientid"
                        Return True
                End Select
            Case "fetuses"
                Select Case LCase(FieldName)
                    Case "pregnancyid", "fetusidwithinmother", "gendercodeid"
                        Return True
                End Select
            Case "infantadmitresuscitations"
                Select Case LCase(FieldName)
                    Case "patientid"
                        Return True
                End Select
            Case "infantlivebirths"
                Select Case LCase(FieldName)
                    Case "pregnancyid", "parentsrequestedssn"
                        Return True
                End Select
            Case "infants"
                Select Case LCase(FieldName)
                    Case "motherid", "pregnancyid", "referredby",
                         "eligibleforapors",
                         "eligibleforisqc"
                        Return True
                End Select
            Case "infmaternalcomps", "infmaternalmeds", "infmaternalscreens", "infmaternalrisks"
                Select Case LCase(FieldName)
                    Case "pregnancyid", "motherid"
                        Return True
                End Select
            Case "mothers"
                Select Case LCase(FieldName)
                    Case "active"
                        Return True
                End Select
            Case "pregnancies"
                Select Case LCase(FieldName)
                    Case "motherid",
                        "pregnancynumhere",
                        "motherfirstname",
                        "motherlastname",
                        "mothermiddlename",
                        "prevplacedforadoption",
                        "plannedplaceforadoption",
                        "historyoflostcustody",
                        "referredtoneonatolgistby",
                        "releasedforreporting",
                        "active",
                        "totalnumberoffetuses",
                        "assistedfertilization",
                        "priorhospitalizations",
                        "interestedinvbac",
                        "vbacpriorattempt",
                        "autologousdonor",
                        "carebylaymidwife",
                        "carebycertifiednurse",
                        "carebyfamilypractice",
                        "fatherfirstname",
                        "fatherlastname",
                        "internalfeedingprefcode"
                        Return True
                End Select
            Case "pregnancycomments"
                Select Case LCase(FieldName)
                    Case "motherid", "comments", "intendeddeliveryhospitalid"
                        Return True
                End Select
            Case "pregnancydelivery"
                Select Case LCase(FieldName)
                    Case "ultimatedeliverymethod", "deliveredhere"
                        Return True
                End Select
            Case "nrsnursingcares"
                Select Case LCase(FieldName)
                    Case "oral"
                        Return True
                End Select
            Case "gridcolumndefinitions"
                Select Case LCase(FieldName)
                    Case "splitid", "activedatehistory"
                        Return True
                End Select
            Case "griddefinitions", "tabdefinitions"
                Select Case LCase(FieldName)
                    Case "activedatehistory"
                        Return True
                End Select
        End Select
        ' Any table named in GridSplitDefinitions.GridTable also skips the listed entity fields
        ' and every field whose name begins with "internal". For example, "InternalNote" on a
        ' flowsheet table gives True. The first call can hit the database through
        ' FlowsheetTableNames.
        If FlowsheetTableNames().Contains(TableName.ToLower) Then
            Select Case LCase(FieldName)
                Case "entityid", "entityividuserassigned", "entitydatetime", "iventrytotal", "neuromotorresp"
                    Return True
            End Select
            ' The prefix is tested on the lower-cased name, so "InternalX" and "internalx" both
            ' match.
            If LCase(FieldName).StartsWith("internal") Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' rename this table's columnname if necessary for audit purposes
    ''' </summary>
    Public Function RenamedColumns(dt As DataTable, TableName As String) As StringDictionary
        ' StringDictionary treats keys without regard to case and stores them lower-cased, so
        ' callers looking up an original column name get a match regardless of its casing.
        Dim rv As New StringDictionary
        For Each dc As DataColumn In dt.Columns
            Dim sNew As String = RenameColumn(TableName, dc.ColumnName)
            ' Only columns whose name actually changes are recorded. For example, on infants
            ' "NoMeds" maps to "NoneKnownMeds", while "Weight" comes back unchanged and is left
            ' out.
            If sNew <> dc.ColumnName Then rv.Add(dc.ColumnName, sNew)
        Next
        Return rv
    End Function
    ''' <summary>
    ''' Returns the audit display name for a column, or the column name unchanged with its original
    ''' casing when no mapping exists. For example, ("NRSOutputs", "UrineCC") gives "UrineML". Both
    ''' names are matched without regard to case.
    ''' </summary>
    Public Function RenameColumn(TableName As String, ColumnName As String) As String
        Dim rv As String = ColumnName
        Select Case LCase(TableName)
            Case "infants"
                Select Case LCase(ColumnName)
                    Case "nomeds"
                        rv = "NoneKnownMeds"
                    Case "noproblems"
                        rv = "NoneKnownProblems"
                    Case Else
                        rv = ColumnName
                End Select
            Case "infanto2therapyrundetails"
                Select Case LCase(ColumnName)
                    Case "venttubetapedat"
                        rv = "ETTubeTapedAt"
                    Case "pressuresupport"
                        rv = "PressureSupportIncludingPEEP"
                    Case Else
                        rv = ColumnName
                End Select
            Case "infantbloodscreens"
                Select Case LCase(ColumnName)
                    Case "resultsreceived"
                        rv = "ResultsNormal"
                    Case "resultspositive"
                        rv = "ResultsAbnormal"
                    Case Else
                        rv = ColumnName
                End Select
            Case "physicalexam"
                Select Case LCase(ColumnName)
                    Case "tone"
                        ' These physicalexam mappings give a column the label of a different
                        ' subject; they are applied exactly as listed.
                        rv = "Back/Spine"
                    Case "cry"
                        rv = "Tone/Activity"
                    Case "moro"
                        rv = "Reflexes"
                    Case "grasp"
                        rv = "General"
                    Case Else
                        rv = ColumnName
                End Select
            Case "nrsoutputs"
                Select Case LCase(ColumnName)
                    Case "urinecc"
                        rv = "UrineML"
                    Case "stoolcc"
                        rv = "StoolML"
                    Case "emesiscc"
                        rv = "EmesisML"
                    Case "ngcc"
                        rv = "NGML"
                    Case "ctcollector1cc"
                        rv = "CTcollector1ML"
                    Case "ctcollector2cc"
                        rv = "CTcollector2ML"
                    Case Else
                        rv = ColumnName
                End Select
            ' One mapping shared by several lab tables shows LabText as "Comments" in each of
            ' them.
            Case "urinalysis", "bili", "neoprofile", "nrsbloodgases", "cbc", "drugscreen", "lfts", "medlevel"
                Select Case LCase(ColumnName)
                    Case "labtext"
                        rv = "Comments"
                    Case Else
                        rv = ColumnName
                End Select
            Case "gridcolumndefinitions"
                Select Case LCase(ColumnName)
                    Case "proportion"
                        rv = "RequestedWidth"
                    Case Else
                        rv = ColumnName
                End Select
            Case Else
                rv = ColumnName
        End Select
        Return rv
    End Function


    ''' <summary>
    ''' Concatenates identifying values into one key string for the tables listed and for flowsheet
    ''' tables. Any other table gives an empty string. Values are joined directly, so for nrswounds
    ''' with OrgID "A", PatientID 12, NrsNursingCaresID 3, Revision 1 and NrsWoundsID 7 the result
    ''' is "A12317".
    ''' </summary>
    Public Function AuditTableKeyOverride(ByVal dr As DataRow, ByVal TableName As String) As String
        Dim rv As String = ""
        ' A deleted row has no Current version and reading it would throw, so deleted rows are
        ' read from their Original values.
        Dim RowVer As DataRowVersion = If(dr.RowState <> DataRowState.Deleted, DataRowVersion.Current, DataRowVersion.Original)
        Select Case LCase(TableName)
            Case "gridcolumndefinitions"
                rv &= DbStr(dr("GridColumnID", RowVer))
                rv &= DbStr(dr("GridID", RowVer))
                rv &= DbStr(dr("DBTableName", RowVer))
                rv &= DbStr(dr("DBColumnName", RowVer))
            Case "griddefinitions"
                rv &= DbStr(dr("GridID", RowVer))
                rv &= DbStr(dr("TableName", RowVer))
            Case "tabdefinitions"
                rv &= DbStr(dr("TabID", RowVer))
                rv &= DbStr(dr("PrimaryTable", RowVer))
            Case "nrswounds"
                rv &= DbStr(dr("OrgID", RowVer))
                rv &= DbInt(dr("PatientID", RowVer)).ToString
                ' The Double from DbDbl is turned into text by the string concatenation, so a
                ' whole value like 3 appears as "3".
                rv &= DbDbl(dr("NrsNursingCaresID", RowVer))
                rv &= DbInt(dr("Revision", RowVer)).ToString
                rv &= DbInt(dr("NrsWoundsID", RowVer)).ToString
            Case Else
                ' The flowsheet key is OrgID, PatientID, the ISO date, the time with seconds and
                ' the Revision. Every primary-key column other than OrgID is then appended in the
                ' order of the table's PrimaryKey array, each read as an integer.
                If FlowsheetTableNames().Contains(LCase(TableName)) Then
                    rv &= DbStr(dr("OrgID", RowVer))
                    rv &= DbInt(dr("PatientID", RowVer)).ToString
                    rv &= DbDate(dr("DataDate", RowVer)).ToStrISODateFmt
                    rv &= DbDate(dr("DataTime", RowVer)).ToStrISOTimeWSecondsFmt
                    rv &= DbInt(dr("Revision", RowVer)).ToString
                    ' PrimaryKey is empty when the DataTable has no key defined, and then nothing
                    ' is appended here.
                    For Each dc As DataColumn In dr.Table.PrimaryKey
                        If dc.ColumnName.ToLower <> "orgid" Then
                            rv &= DbInt(dr(dc.ColumnName, RowVer)).ToString
                        End If
                    Next
                End If
        End Select
        ' Trim removes whitespace carried at either end by string values such as OrgID.
        Return rv.Trim
    End Function
    ''' <summary>
    ''' Builds the same fields as AuditTableKeyOverride, in the same order, each preceded by a label
    ''' and followed by a space. For example, griddefinitions with GridID 5 and TableName "Vitals"
    ''' gives "GridID: 5 Table: Vitals". Unlisted non-flowsheet tables give an empty string.
    ''' </summary>
    Public Function AuditTableKeyLiteralsOverride(ByVal dr As DataRow, ByVal TableName As String) As String
        Dim rv As String = ""
        ' As in AuditTableKeyOverride, deleted rows must be read through their Original version,
        ' because their Current values cannot be accessed.
        Dim RowVer As DataRowVersion = If(dr.RowState <> DataRowState.Deleted, DataRowVersion.Current, DataRowVersion.Original)
        Select Case LCase(TableName)
            Case "gridcolumndefinitions"
                rv &= "Column ID: " & DbStr(dr("GridColumnID", RowVer)) & " "
                rv &= "Grid ID: " & DbStr(dr("GridID", RowVer)) & " "
                rv &= "Table: " & DbStr(dr("DBTableName", RowVer)) & " "
                rv &= "Column: " & DbStr(dr("DBColumnName", RowVer))
            Case "griddefinitions"
                rv &= "GridID: " & DbStr(dr("GridID", RowVer)) & " "
                rv &= "Table: " & DbStr(dr("TableName", RowVer))
            Case "tabdefinitions"
                rv &= "TabID: " & DbStr(dr("TabID", RowVer)) & " "
                rv &= "Primary Table: " & DbStr(dr("PrimaryTable", RowVer))
            Case "nrswounds"
                rv &= "OrgID: " & DbStr(dr("OrgID", RowVer)) & " "
                rv &= "PatientID: " & DbInt(dr("PatientID", RowVer)).ToString & " "
                ' The label differs from the column it reads, NrsNursingCaresID, so the readable
                ' text does not always repeat the database column name.
                rv &= "NursingCareID: " & DbDbl(dr("NrsNursingCaresID", RowVer)) & " "
                rv &= "Revision: " & DbInt(dr("Revision", RowVer)).ToString & " "
                rv &= "NrsWoundsID: " & DbInt(dr("NrsWoundsID", RowVer)).ToString
            Case Else
                If FlowsheetTableNames().Contains(LCase(TableName)) Then
                    rv &= "OrgID: " & DbStr(dr("OrgID", RowVer)) & " "
                    rv &= "PatientID: " & DbInt(dr("PatientID", RowVer)).ToString & " "
                    rv &= "DataDate: " & DbDate(dr("DataDate", RowVer)).ToStrISODateFmt & " "
                    rv &= "DataTime: " & DbDate(dr("DataTime", RowVer)).ToStrISOTimeWSecondsFmt & " "
                    rv &= "Revision: " & DbInt(dr("Revision", RowVer)).ToString & " "
                    ' Here each key column is labelled with its DataTable column name as it
                    ' stands, followed by its integer value.
                    For Each dc As DataColumn In dr.Table.PrimaryKey
                        If dc.ColumnName.ToLower <> "orgid" Then
                            rv &= dc.ColumnName & ": " & DbInt(dr(dc.ColumnName, RowVer)).ToString & " "
                        End If
                    Next
                End If

        End Select
        ' Trim drops the trailing space that the last labelled field leaves behind.
        Return rv.Trim
    End Function
End Module
End Namespace
