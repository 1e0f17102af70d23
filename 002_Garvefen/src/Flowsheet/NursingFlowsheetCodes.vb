' Serves nursing flowsheet codes, formulas, feeding methods and lipids from DataTables that each
' load on first read and stay cached until ClearCodes. Every lookup builds a new DataView over the
' shared table, so its filter and sort touch no other caller. Code lists travel as comma-separated
' strings. The conversion and rendering helpers map between NursingFlowsheetCodeID lists, Code
' lists and descriptions, ordered by SortSequence then Code rather than by input order. Single-row
' lookups return the first match, or Nothing when none match.
Option Strict On
Option Explicit On

Namespace Flowsheet
Public Class NursingFlowsheetCodes

    Private Shared _dtFlowsheetCodes As DataTable = Nothing
    Private Shared Property dtFlowsheetCodes() As DataTable
        Get
            If _dtFlowsheetCodes Is Nothing Then
                ' Filled once on first read with CnGetTransaction passed along. Later reads reuse
                ' it until ClearCodes sets the field back to Nothing.
                CreateAndFillDt("SELECT * FROM nursingflowsheetcodes", _dtFlowsheetCodes, CnGetTransaction)
            End If
            Return _dtFlowsheetCodes
        End Get
        Set(ByVal Value As DataTable)
            _dtFlowsheetCodes = Value
        End Set
    End Property

    Private Shared _dtFormulas As DataTable = Nothing
    Private Shared Property dtFormulas() As DataTable
        Get
            If _dtFormulas Is Nothing Then
                ' Two left joins on CodeClassifications add columns to each formula row. CodeValue
                ' is filled only when the formula is classified FNBRMLK, and SAMEASNPOColumn only
                ' when it is classified SAMEASNPO; otherwise both are null. A formula with several
                ' matching classification rows would appear once per match.
                CreateAndFillDt("SELECT Formulas.*, Classifiers.CodeValue, " & _
                                " SameAsNPOClassifiers.CodeClassifierID As SAMEASNPOColumn " & _
                                "FROM Formulas " & _
                                "left join (Select * from CodeClassifications where CodeType = 'Formulas' " & _
                                " and CodeClassifierID = 'FNBRMLK') as Classifiers " & _
                                " on Formulas.FormulaID = Classifiers.CodeValue " & _
                                " left join (select * from CodeClassifications " & _
                                "where CodeType = 'Formulas'  AND CodeClassifierID = 'SAMEASNPO') " & _
                                "as SameAsNPOClassifiers on Formulas.FormulaID = " & _
                                "SameAsNPOClassifiers.CodeValue ORDER BY FormulaName", _
                                _dtFormulas, CnGetTransaction)
            End If
            Return _dtFormulas
        End Get
        Set(ByVal Value As DataTable)
            _dtFormulas = Value
        End Set
    End Property

    Private Shared _dtFeedingMethods As DataTable = Nothing
    Private Shared Property dtFeedingMethods() As DataTable
        Get
            If _dtFeedingMethods Is Nothing Then
                ' BreastClassifier is non-null only for methods classified FNBREAST in
                ' CodeClassifications.
                CreateAndFillDt("SELECT FeedingMethods.*, Classifiers.CodeClassifierID BreastClassifier FROM FeedingMethods " & _
                                "left join (Select * from CodeClassifications where CodeType = 'FeedingMethods' AND CodeClassifierID='FNBREAST') " & _
                                " as Classifiers " & _
                                " on FeedingMethods.FeedingMethodID = Classifiers.CodeValue ", _
                                _dtFeedingMethods, CnGetTransaction)
            End If
            Return _dtFeedingMethods
        End Get
        Set(ByVal Value As DataTable)
            _dtFeedingMethods = Value
        End Set
    End Property

    ''' <summary>
    ''' Drops all four cached tables. Views handed out earlier still point at the old tables, and
    ''' the next lookup reloads from the database.
    ''' </summary>
    Public Shared Sub ClearCodes()
        _dtFlowsheetCodes = Nothing
        _dtFormulas = Nothing
        _dtFeedingMethods = Nothing
        _dtLipids = Nothing
    End Sub

    Private Shared _dtLipids As DataTable = Nothing
    Private Shared Property dtLipids() As DataTable
        Get
            If _dtLipids Is Nothing Then
                CreateAndFillDt("SELECT * FROM Lipids", _dtLipids, CnGetTransaction)
            End If
            Return _dtLipids
        End Get
        Set(ByVal Value As DataTable)
            _dtLipids = Value
        End Set
    End Property

    Public Shared Function GetFlowsheetCodes(ByVal codeType As String, ByVal activeOnly As Boolean, Optional existingValue As String = "") As DataView
        Dim dv As New DataView(dtFlowsheetCodes)
        Dim sql = "CodeType = " & SQLStr(codeType)
        ' Without activeOnly only the CodeType filter applies, so inactive codes are listed too.
        If activeOnly Then
            'Now we need to determine if we have a single item, like a column, or a comma delimited list, like a multi-select or multiple entry field
            If existingValue <> "" Then
                'Multiple entry
                Dim existingEntries() As String = existingValue.Split(","c)
                'Add them to the sql to be sure they will still display in data drop down if they are entered but not let it be selected
                Dim multiEntryStr As String = ""
                ' Entries are split on commas without trimming, quoted with SQLStr and joined by
                ' CCM into the IN list. For example, 12,15 yields two IDs, so codes 12 and 15 stay
                ' in the view even when inactive.
                For Each singleEntry As String In existingEntries
                    multiEntryStr = CCM(multiEntryStr, SQLStr(singleEntry), ",")
                Next
                sql &= " AND (Active = 1 OR NursingFlowsheetCodeID IN (" & multiEntryStr & "))"
            Else
                'Single value
                sql &= " AND Active = 1"
            End If
        End If
        dv.RowFilter = sql
        dv.Sort = "SortSequence, Code"
        Return dv
    End Function

    Public Shared Function GetAllFlowsheetCodes() As DataView
        Dim dv As New DataView(dtFlowsheetCodes)
        dv.Sort = "SortSequence, Code"
        Return dv
    End Function

    Public Shared Function GetDescription(ByVal code As Integer) As String
        ' Only the first matching row is used. An unknown ID returns an empty string rather than
        ' Nothing.
        Dim dr() As DataRow = dtFlowsheetCodes.Select("NursingFlowsheetCodeID = " & code)
        If dr.Count = 0 Then
            Return ""
        Else
            Return DbStr(dr(0)("CodeDescription"))
        End If
    End Function

    Public Shared Function GetEntriesFromFlowsheetCodeIDList(ByVal codesList As String) As DataView
        Dim dv As New DataView(dtFlowsheetCodes)
        ' codesList goes into the IN clause as given, so it must already be comma-separated
        ' numeric IDs. Unlike the string-returning variants below, an empty list is not checked
        ' first.
        Dim sql = "NursingFlowsheetCodeID IN (" & codesList & ")"
        dv.RowFilter = sql
        dv.Sort = "SortSequence, Code"
        Return dv
    End Function

    ''' <summary>
    ''' Returns comma delimited string list of codes based on the individual codes from another codes list (comma delimited)
    ''' </summary>
    ''' <param name="codeType">Code type to get codes from</param>
    ''' <param name="codesList"> </param>
    ''' <returns></returns>
    Public Shared Function GetInternalIDsFromCodesList(ByVal codeType As String, ByVal codesList As String) As String
        ' Wraps each code in single quotes for a string IN list, so A,B becomes 'A','B'.
        Dim codes As String = "'" & codesList.Replace(",", "','") & "'"
        Dim dv As New DataView(dtFlowsheetCodes)
        Dim sql = "CodeType = " & SQLStr(codeType) & " AND Code IN (" & codes & ")"
        dv.RowFilter = sql
        dv.Sort = "SortSequence, Code"
        Dim retStr As String = ""
        For Each rowView As DataRowView In dv
            ' IDs come back in SortSequence, Code order, not input order, and codes with no match
            ' under codeType are dropped.
            retStr = CCM(retStr, DbInt(rowView("NursingFlowsheetCodeID")).ToString, ",")
        Next
        Return retStr
    End Function

    Public Shared Function GetExternalIDsFromCodesList(ByVal codeType As String, ByVal codesList As String, ByVal AddParensAndAppostrophes As Boolean) As String
        ' An empty list returns an empty string even when AddParensAndAppostrophes is set, so no
        ' empty parentheses are produced.
        If codesList = "" Then
            Return ("")
        End If
        Dim dv As New DataView(dtFlowsheetCodes)
        Dim sql = "NursingFlowsheetCodeID IN (" & codesList & ")"
        dv.RowFilter = sql
        dv.Sort = "SortSequence, Code"
        Dim retStr As String = ""
        For Each rowView As DataRowView In dv
            Dim str As String = DbStr(rowView("Code"))
            If AddParensAndAppostrophes Then
                str = "'" & str & "'"
            End If
            ' Codes are joined with comma-space. With the flag set, codes X and Y give ('X', 'Y').
            retStr = CCM(retStr, str, ", ")
        Next
        If AddParensAndAppostrophes Then
            retStr = "(" & retStr & ")"
        End If

        Return retStr
    End Function

    Public Shared Function GetEntriesSTRINGFromFlowsheetCodeIDList(ByVal codesList As String) As String
        Dim retString As String
        If codesList = "" Then
            Return ("")
        End If
        Dim dv As New DataView(dtFlowsheetCodes)
        Dim sql = "NursingFlowsheetCodeID IN (" & codesList & ")"
        dv.RowFilter = sql
        dv.Sort = "SortSequence, Code"
        retString = ""
        For Each rowView As DataRowView In dv
            ' Each entry renders as description then code in parentheses, e.g. Foo (F), joined
            ' with comma-space.
            retString = CCM(retString, DbStr(rowView("CodeDescription")) & " (" & DbStr(rowView("Code")) & ")", ", ")
        Next
        Return retString
    End Function

    Public Shared Function GetFormulas() As DataView
        Dim dv As New DataView(dtFormulas)
        dv.Sort = "FormulaName"
        Return dv
    End Function

    ''' <summary>
    ''' Returns Nothing when no formula has this ID.
    ''' </summary>
    Public Shared Function GetFormulaDescription(ByVal dietID As String) As String
        Dim dv As New DataView(dtFormulas)
        dv.RowFilter = "FormulaID =" & SQLStr(dietID)
        If dv.Count > 0 Then
            Return dv.Item(0)("FormulaName").ToString
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetFormula(ByVal dietID As String) As DataRowView
        Dim dv As New DataView(dtFormulas)
        dv.RowFilter = "FormulaID =" & SQLStr(dietID)
        If dv.Count > 0 Then
            Return dv.Item(0)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetFormulaDescriptionWithCode(ByVal dietID As String) As String
        ' For an unknown ID GetFormulaDescription returns Nothing, which concatenates as empty, so
        ' F9 gives " (F9)" with a leading space.
        Return GetFormulaDescription(dietID) & " (" & dietID & ")"
    End Function

    Public Shared Function IsFormulaSameAsNPO(ByVal dietID As String) As Boolean
        Dim dv As New DataView(dtFormulas)
        dv.RowFilter = "FormulaID =" & SQLStr(dietID)
        If dv.Count > 0 Then
            ' True only when the SAMEASNPO join matched and filled the column; an unknown formula
            ' returns False.
            Return DbStr(dv.Item(0)("SAMEASNPOColumn")) <> ""
        Else
            Return False
        End If
    End Function

    Public Shared Function GetFeedingMethods() As DataView
        Dim dv As New DataView(dtFeedingMethods)
        dv.Sort = "Description"
        Return dv
    End Function

    Public Shared Function GetFeedingMethod(ByVal methodID As String) As DataRowView
        Dim dv As New DataView(dtFeedingMethods)
        dv.RowFilter = "FeedingMethodID =" & SQLStr(methodID)
        If dv.Count > 0 Then
            Return dv.Item(0)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetFeedingMethodDescription(ByVal methodID As String) As String
        Dim dv As New DataView(dtFeedingMethods)
        dv.RowFilter = "FeedingMethodID =" & SQLStr(methodID)
        If dv.Count > 0 Then
            Return dv.Item(0)("Description").ToString
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetFeedingMethodDescriptionWithCode(ByVal methodID As String) As String
        ' Same pattern as formulas: an unknown method gives just the parenthesised ID.
        Return GetFeedingMethodDescription(methodID) & " (" & methodID & ")"
    End Function

    Public Shared Function GetMedLevelTimingDesc(ByVal TimingID As String) As String
        ' Matched case-insensitively through ToLower. Any other value returns Nothing, and a
        ' Nothing TimingID throws before the Select runs.
        Select Case TimingID.ToLower
            Case "pre" : Return "Pre-dose"
            Case "post" : Return "Post-dose"
            Case "random" : Return "Random"
            Case Else : Return Nothing
        End Select
    End Function

    Public Shared Function GetLipid(ByVal lipidID As String) As DataRowView
        Dim dv As New DataView(dtLipids)
        dv.RowFilter = "LipidsID =" & SQLStr(lipidID)
        If dv.Count > 0 Then
            Return dv.Item(0)
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetQuickEntryLipid() As DataRowView
        Dim dv As New DataView(dtLipids)
        ' No sort is set, so if several lipids are flagged for quick entry, the first row in the
        ' view's order is returned.
        dv.RowFilter = "QuickEntrySelection =" & SQLBool(True, True)
        If dv.Count > 0 Then
            Return dv.Item(0)
        Else
            Return Nothing
        End If
    End Function

End Class
End Namespace
