' Builds InfoButton lookups from three database tables and opens a browser request for a lab or
' diagnosis code. Each table is loaded into a DataTable on first use and kept until ClearCache
' drops all three, so later lookups filter in memory with DataTable.Select. GetForLab turns the
' lab rows for one table and column into a LabCollection. ShowLab and ShowDiagnosis each resolve a
' code system OID, a code and a description and pass them to Show. Show checks the user's
' privilege and the configured base URL, builds the query string and hands the URL to
' DisplayFileWithIE.
Imports System.Text

Namespace NNM
    Public Class InfoButtonCollection
        ''' <summary>
        ''' Cached query results, where Nothing means not yet loaded; each lookup method loads its
        ''' own table on first call.
        ''' </summary>
        Private _dtLabs As DataTable = Nothing
        Private _dtCodeSystems As DataTable = Nothing
        Private _dtProblemCodes As DataTable = Nothing

        Public ReadOnly Property Enabled As Boolean
            Get
                Return NNMConfigItem("UseInfoButton")
            End Get
        End Property

        Public ReadOnly Property CaptionText As String
            Get
                Return NNMConfigItem("InfoButtonText")
            End Get
        End Property

        ''' <summary>
        ''' Setting the fields to Nothing makes the next lookup query the database again, so changes
        ''' to these tables are seen only after this call.
        ''' </summary>
        Public Sub ClearCache()
            _dtLabs = Nothing
            _dtCodeSystems = Nothing
            _dtProblemCodes = Nothing
        End Sub

        Private Sub InitCodeSystems()
            Call CreateAndFillDt("Select CodeSystemID, OID from CodeSystems", _dtCodeSystems, Nothing)
        End Sub

        Private Sub InitProblemCodes()
            Call CreateAndFillDt("select ProblemCodeID, ICD9Code, ICD10Code, SNOMED, Description from ProblemCodes", _dtProblemCodes, Nothing)
        End Sub

        ''' <summary>
        ''' The LEFT JOINs keep a column description row even when it has no panel, and produce one
        ''' row per linked panel when it has some. The WHERE drops rows that have neither a LOINC
        ''' code nor a panel description.
        ''' </summary>
        Private Sub InitLabs()
            Dim sb = New StringBuilder
            sb.AppendLine(" SELECT NNMcd.NNMTableName             AS TableName, ")
            sb.AppendLine("        nnmcd.NNMColumnName            AS ColumnName, ")
            sb.AppendLine("        NNMcd.LOINC                    AS LabLOINC, ")
            sb.AppendLine("        NNMcd.RelatedfrmLabsColumnName AS LabDescription, ")
            sb.AppendLine(" " & vbTab & "    LabPanels.LOINC                AS PanelLOINC, ")
            sb.AppendLine("        labPanels.[Description]        AS PanelDescription ")
            sb.AppendLine(" FROM   NNMColumnDescriptions AS NNMcd ")
            sb.AppendLine("        LEFT JOIN LabCodePanelDetail AS lcpd ")
            sb.AppendLine("               ON lcpd.NNMTableName = NNMcd.NNMTableName ")
            sb.AppendLine("                  AND lcpd.NNMColumnName = NNMcd.NNMColumnName ")
            sb.AppendLine("        LEFT JOIN LabPanels ")
            sb.AppendLine("               ON LabPanels.LabPanelID = lcpd.LabPanelID ")
            sb.AppendLine(" WHERE  NNMcd.LOINC IS NOT NULL ")
            sb.AppendLine("         OR LabPanels.[Description] IS NOT NULL ")
            Call CreateAndFillDt(sb.ToString, _dtLabs, Nothing)
        End Sub

        Public Function GetCodeSystemOID(ByVal CodeSystemID As String) As String
            If _dtCodeSystems Is Nothing Then Call InitCodeSystems()
            ' An ID with no matching row yields an empty array, and the function then returns
            ' Nothing.
            Dim dr = _dtCodeSystems.Select("CodeSystemID = " & SQLStr(CodeSystemID))
            If dr.Count > 0 Then
                Return DbStr(dr(0)("OID"))
            End If
            Return Nothing
        End Function

        Public Function GetForLab(ByVal TName As String, ByVal CName As String) As LabCollection
            If _dtLabs Is Nothing Then InitLabs()
            Dim result = New LabCollection

            ' A column linked to two panels yields two rows here and so two Panels entries; rows
            ' without a panel LOINC are skipped.
            Dim drPanels = _dtLabs.Select("TableName = " & SQLStr(TName) & " and ColumnName = " & SQLStr(CName) & " and PanelLOINC IS NOT NULL")
            For Each dr In drPanels
                Dim item = New LabItem()
                item.IsPanel = True
                item.Description = DbStr(dr("PanelDescription"))
                item.LOINC = DbStr(dr("PanelLOINC"))
                item.TableName = TName
                item.ColName = CName
                result.Panels.Add(item)
            Next

            ' The join repeats the column's own LOINC on every panel row, so only the first match
            ' is used; Lab stays Nothing when no row has a LOINC.
            Dim drLab = _dtLabs.Select("TableName = " & SQLStr(TName) & " and ColumnName = " & SQLStr(CName) & " and LabLOINC IS NOT NULL")
            If drLab.Count > 0 Then
                Dim item = New LabItem()
                item.IsPanel = False
                item.Description = DbStr(
                    drLab(0)("LabDescription"))
                item.LOINC = DbStr(drLab(0)("LabLOINC"))
                item.TableName = TName
                item.ColName = CName
                result.Lab = item
            End If

            Return result
        End Function

        Public Sub ShowLab(ByVal item As LabItem)
            Call Show(GetCodeSystemOID("LOINC"), item.LOINC, item.Description)
        End Sub

        Public Sub ShowDiagnosis(ByVal ProblemCodeID As String)
            ' The configured name selects which ProblemCodes column to read and is also passed as
            ' the CodeSystemID for the OID lookup. It is compared upper-cased, and any other value
            ' throws before any data is read.
            Dim codeSystem As String = NNMConfigItem("DiagnosesCodeSystem").ToUpper
            Dim columnName As String = ""
            Select Case codeSystem
                Case "ICD-9"
                    columnName = "ICD9Code"
                Case "ICD-10"
                    columnName = "ICD10Code"
                Case "SNOMED-CT"
                    columnName = "SNOMED"
                Case Else
                    Throw New Exception("The DiagnosesCodeSystem Configuration setting returned an invalid value: " & codeSystem)
            End Select

            Dim CodeOID As String = ""
            Dim Description As String = ""

            If _dtProblemCodes Is Nothing Then Call InitProblemCodes()
            Dim dr = _dtProblemCodes.Select("ProblemCodeID = " & SQLStr(ProblemCodeID))
            If dr.Count > 0 Then
                CodeOID = DbStr(dr(0)(columnName))
                Description = DbStr(dr(0)("Description"))
                Call Show(GetCodeSystemOID(codeSystem), CodeOID, Description)
            Else
                ' An unknown ProblemCodeID throws instead of opening a request with no code.
                Throw New Exception("Unable to find ProblemCodeID in the ProblemCodes table: " & ProblemCodeID)
            End If
        End Sub

        Private Sub Show(ByVal CodeSystemOID As String, ByVal CodeOID As String, ByVal Desciption As String)
            ' Users below read-only level for InfoButton get the denial message, and no request is
            ' built.
            If NNMPrivileges.GetNNMPrivilegeLevel("InfoButton") < UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                NNMPrivileges.DisplayPermissionDenied("InfoButton")
                Return
            End If

            Dim url As String = DbStr(NNMConfigItem("BaseURL")).Trim
            If url = "" Then
                MsgBox("A Base URL must be entered before information can be sent via the InfoButton.  The Base URL configuration setting can be found under System Administration > Settings > InfoButton.", MsgBoxStyle.OkOnly, "Error Message")
                Return
            End If

            Dim params As String = ""
            ' Each non-empty part is escaped before it is passed to CCM with "&"; a description
            ' such as "Na & K" becomes "Na%20%26%20K", so its ampersand cannot split the query.
            If CodeSystemOID <> "" Then
                params = CCM(params, "mainSearchCriteria.v.cs=" & System.Uri.EscapeDataString(CodeSystemOID), "&")
            End If

            If CodeOID <> "" Then
                params = CCM(params, "mainSearchCriteria.v.c=" & System.Uri.EscapeDataString(CodeOID), "&")
            End If

            If Desciption <> "" Then
                params = CCM(params, "mainSearchCriteria.v.dn=" & System.Uri.EscapeDataString(Desciption), "&")
            End If

            ' The base URL and the parameter string are passed to CCM with "?" as the separator.
            Call DisplayFileWithIE(CCM(url, params, "?"))
        End Sub

        ''' <summary>
        ''' Result of GetForLab: Lab holds the column's own LOINC entry or Nothing, and Panels holds
        ''' the linked panels and is empty when there are none.
        ''' </summary>
        Public Class LabCollection
            Public Property Lab As LabItem
            Public Property Panels As New List(Of LabItem)
        End Class

        Public Class LabItem
            Public Property IsPanel As Boolean
            Public Property Description As String
            Public Property LOINC As String
            Public Property TableName As String
            Public Property ColName As String
        End Class
    End Class
End Namespace
