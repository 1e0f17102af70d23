' Formats the fluid and nutrition part of a clinical note, plus the checklist tree printing used
' for tasks, by querying the database and sending text lines to Print_Line with indent levels.
' PrintNodes reads one task's TaskResults rows, which form a tree in SortOrder with TreeDepth
' values. It decides which nodes print, in several passes over that flattened tree, and then
' renders checkbox, score or signer details. Format_FN_Lines chooses between the nursing flowsheet
' formatter and Format_FN_Lines_Without_NursingFlowsheet. The latter prints from the single most
' recent FluidNutrition row in the clinical time frame, and always ends with the GeneralHealth
' ordered medications.
Imports System.Math
Imports System.Data.SqlClient
Imports Garvefen.ISOCrystalReportTools
Imports Garvefen.ICL.Clinical
Imports Garvefen.ProviderNotes
Imports System.Xml.Serialization
Imports Garvefen.ICL.Consults
Imports Garvefen.ICL
Imports Garvefen.ICL.Diagnosis
Imports Garvefen.ICL.Demographic
Imports Garvefen.ICL.IO
Imports Garvefen.ICL.Lab
Imports Garvefen.ICL.Pharmacy.Results
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlTypes

Namespace NNM
Partial Public Class clsFormatNotes

    Private Sub PrintNodes(drTasks As DataRow, NodePrintStatus As Integer)
        'Figure out which child notes to print and which to not print within this task tree for later printing
        Dim qry As String
        Dim dtCL As DataTable = Nothing
        ' The LEFT JOIN keeps task results that have no ChecklistUserID, leaving their name
        ' columns DBNull. The rows come back in SortOrder, so each node's descendants follow it
        ' directly with a larger TreeDepth; every pass below relies on that order.
        qry = "SELECT TaskResults.*, FirstName, Middlename, LastName FROM TaskResults " & _
            " LEFT JOIN MedicalStaff ON TaskResults.ChecklistUserID = MedicalStaff.MedicalStaffID" & _
            " WHERE TaskID = " & GenericADO.DbInt(drTasks("TaskID")) & " ORDER BY SortOrder"

        CreateAndFillDt(qry, dtCL)

        If (dtCL.Rows.Count <> 0) Then
            Dim Line As String = ""
            ' ShouldPrint is a column local to this DataTable, so the passes can share print
            ' decisions without touching the database. It starts False on every row.
            dtCL.Columns.Add("ShouldPrint", GetType(Boolean))
            Dim NodeIsChecked As Boolean
            For Each drCL As DataRow In dtCL.Rows
                drCL.SetField(Of Boolean)("ShouldPrint", False)
                Select Case NodePrintStatus
                    'Print All
                    Case ChecklistTool.NodePrintStatus.AllNodes
                        drCL("ShouldPrint") = True
                        'Print all checked
                    Case ChecklistTool.NodePrintStatus.OnlyCompletedNodes
                        If Not IsDBNull(drCL("ChecklistDate")) Then
                            drCL("ShouldPrint") = True
                        End If
                        'Print Data Retrieval
                    Case ChecklistTool.NodePrintStatus.OnlyCompletedWithinTimeframe
                        ' A node counts only when its combined ChecklistDate and ChecklistTime lie
                        ' inclusively between DataRetrievalStartDateTime and
                        ' DataRetrievalEndDateTime; a null ChecklistDate short-circuits the date
                        ' combine.
                        If Not IsDBNull(drCL("ChecklistDate")) _
                        AndAlso (DbDateTimeCombine(drCL("ChecklistDate"), drCL("ChecklistTime")) >= DataRetrievalStartDateTime _
                        And DbDateTimeCombine(drCL("ChecklistDate"), drCL("ChecklistTime")) <= DataRetrievalEndDateTime) _
                        Then
                            drCL("ShouldPrint") = True
                        End If
                End Select
            Next

            ' For the filtered modes, three forward passes widen the selection. Each pass finds a
            ' node's descendants by scanning later rows until one has a TreeDepth no greater than
            ' the node's own.
            If NodePrintStatus <> ChecklistTool.NodePrintStatus.AllNodes Then
                Dim r As Integer
                Dim cc As Integer

                'Add children above if children are listed
                For r = 0 To (dtCL.Rows.Count - 1)
                    ' NodeIsChecked holds AllowChildrenToMove in this pass. When it is set, all
                    ' descendants of a printing node print; otherwise, with IndOfChildren, only
                    ' descendants with a ChecklistDate print. The loop runs forward, so a
                    ' descendant marked here can itself pass the test when its row is reached.
                    NodeIsChecked = DbBool(dtCL(r)("AllowChildrenToMove"))
                    If DbBool(dtCL(r)("ShouldPrint")) Then
                        If DbBool(dtCL(r)("IndOfChildren")) OrElse NodeIsChecked Then
                            For cc = r + 1 To dtCL.Rows.Count - 1
                                If DbInt(dtCL.Rows(cc)("TreeDepth")) <= DbInt(dtCL.Rows(r)("TreeDepth")) Then Exit For
                                If NodeIsChecked OrElse Not IsDBNull(dtCL.Rows(cc)("ChecklistDate")) Then
                                    dtCL(cc)("ShouldPrint") = True
                                End If
                            Next
                        End If
                    End If
                Next

                'Removes unchecked children if parents are unchecked
                For r = 0 To dtCL.Rows.Count - 1
                    ' A non-printing node is switched on as soon as any descendant prints, so
                    ' printed nodes keep their ancestors. Example: A (depth 0), B (1), C (2), D
                    ' (1), with only C selected. A's scan reaches C, so A prints. B's scan also
                    ' reaches C, so B prints. D has no later rows, so it stays off.
                    If Not DbBool(dtCL.Rows(r)("ShouldPrint")) Then
                        For cc = r + 1 To dtCL.Rows.Count - 1
                            If DbInt(dtCL.Rows(cc)("TreeDepth")) <= DbInt(dtCL.Rows(r)("TreeDepth")) Then Exit For
                            If DbBool(dtCL.Rows(cc)("ShouldPrint")) Then
                                'Parent node should print
                                dtCL.Rows(r).SetField(Of Boolean)("ShouldPrint", True)
                                Exit For
                            End If
                        Next
                    End If
                Next

                'Add children with parents if checked.
                For r = 0 To dtCL.Rows.Count - 1
                    If DbBool(dtCL.Rows(r)("ShouldPrint")) Then
                        For cc = r + 1 To dtCL.Rows.Count - 1
                            If DbInt(dtCL.Rows(cc)("TreeDepth")) <= DbInt(dtCL.Rows(r)("TreeDepth")) Then Exit For
                            ' Only direct children (depth + 1) flagged PrintWithParent are added.
                            ' Because the pass runs forward, such a child can then pull in its own
                            ' PrintWithParent children.
                            If DbInt(dtCL.Rows(cc)("TreeDepth")) = DbInt(dtCL.Rows(r)("TreeDepth")) + 1 AndAlso DbBool(dtCL.Rows(cc)("PrintWithParent")) Then
                                dtCL.Rows(cc).SetField(Of Boolean)("ShouldPrint", True)
                            End If
                        Next
                    End If
                Next
            End If

            For Each drCL As DataRow In dtCL.Rows
                NodeIsChecked = False
                If DbBool(drCL("ShouldPrint")) Then
                    If DbBool(drCL("Checkable")) Then
                        ' Checkable rows get a prefix by CheckState: "Ch" gives [X ], "NA" gives
                        ' [NA]. "Un" gives [  ], or [M ] when IsMultiAction, but only if the row
                        ' is not Editable. Any other state adds no prefix.
                        Select Case DbStr(drCL("CheckState"))
                            Case "Ch"
                                Line += "[X ] "
                                NodeIsChecked = True
                            Case "NA"
                                Line += "[NA] "
                            Case "Un"
                                If Not (DbBool(drCL("Editable"))) Then
                                    If Not DbBool(drCL.Item("IsMultiAction")) Then Line += "[  ] "
                                    If DbBool(drCL.Item("IsMultiAction")) Then Line += "[M ] "
                                End If
                        End Select
                    End If

                    Line += DbStr(drCL("TaskResultDescription"))

                    If DbStr(drTasks("TaskType")) = "Score Tree" Then
                        ' In score trees, a score is appended only for nodes that have children or
                        ' that were checked ("Ch") in the step above.
                        If DbBool(drCL("HasChildren")) Or NodeIsChecked Then
                            Line += " (Score: " & DbDbl(drCL("CurrentScore")).ToStrISODecimalPlaces(5) & ")"
                        End If
                    Else    'If Not a score tree then add any user information for checked off lines
                        'TaskResults CheckBox Lines
                        If Not DbBool(drCL("IsActionNode")) Then
                            If Not Trim(DbStr(drCL("LastName"))) = "" Then
                                Line += "   by " & FormatedName(drCL("FirstName"), drCL("MiddleName"), drCL("LastName"))
                            End If
                            If IsDBNull(drCL("ChecklistDate")) _
                            Then Else Line += " on " & DbDateTimeCombineStr(drCL("ChecklistDate"), drCL("ChecklistTime"))
                        End If
                    End If

                    If Trim(DbStr(drCL("ChecklistComments"))) <> "" Then
                        Line += "   " & DbStr(drCL("ChecklistComments"))
                    End If

                    ' The indent grows with the node's depth, offset by 3, so the printed tree
                    ' keeps its nesting.
                    Print_Line(Line, DbInt(drCL("TreeDepth")) + 3, LineTypeEnum.DataLine)
                End If
            Next
        End If
    End Sub

    Private Sub Format_FN_Lines()
        ' NursingFlowsheetEnabled alone decides which formatter produces the fluid and nutrition
        ' lines.
        If NursingFlowsheetEnabled Then
            Format_FN_Lines_NursingFlowsheet()
        Else
            Format_FN_Lines_Without_NursingFlowsheet()
        End If
    End Sub

    Private Sub Format_FN_Lines_Without_NursingFlowsheet()
        'Fluide Nutrition Data 
        Dim Line As String = ""

        'Print Weight Line Without Birth Data Inline
        Print_Weight_Line(3, True)

        ' TOP 1 with datadate and datatime descending selects the latest entry for this org,
        ' admission and patient. ClinicalDataTimeFrame is appended as further SQL to limit the
        ' time range. The LEFT JOIN supplies FormulaName and leaves it null when no formula
        ' matches.
        Dim qry As String = _
            "Select top 1 FluidNutrition.*, FormulaName from FluidNutrition " & _
            " Left Join Formulas on FluidNutrition.FormulaID = Formulas.FormulaID " & _
            " where orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
            " and AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
            ClinicalDataTimeFrame & _
            " order by datadate desc, datatime desc "

        Dim dt As DataTable = Nothing
        CreateAndFillDt(qry, dt)

        ' With no matching row, every fluid, nutrition, lab and output line is skipped, but the
        ' ordered medications below still print.
        If dt.Rows.Count > 0 Then

            Dim drFN As DataRow = dt.Rows(0)
            ' FNCalcs is built from the infant, this row and MyWW.fo.Value. It supplies the lipid
            ' grams per kg and the daily totals printed further down.
            Dim FNCalcs = New FNCalcsNonNursing(Infant, drFN, MyWW.fo.Value)

            'Breast Milk Data
            If DbDbl(drFN("BreastMilkDayVolume")) <> 0 Then
                ' Feeding volumes are formatted with the table and column names passed in place of
                ' a fixed number of decimal places.
                Line = _
                    DbStr(drFN("BreastMilkStrength")) & " Breast Milk   " & _
                    DbDbl(drFN("BreastMilkFeedingVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "BreastMilkFeedingVolume") & "ml   " & _
                    DbStr(drFN("BreastMilkFrequency")) & "   " & _
                    DbStr(drFN("BreastMilkRoute")) & "  " & _
                    DbStr(drFN("BreastMilkPOFrequency"))
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If
            'Formula Data 
            If DbDbl(drFN("FormulaDayVolume")) <> 0 Then
                Line = _
                    DbStr(drFN("FormulaStrength")) & " " & _
                    DbStr(drFN("FormulaName")) & "   " & _
                    DbDbl(drFN("FormulaFeedingVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "FormulaFeedingVolume") & "ml   " & _
                    DbStr(drFN("FormulaFrequency")) & "   " & _
                    DbStr(drFN("FormulaRoute")) & "  " & _
                    DbStr(drFN("FormulaPOFrequency"))
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            'L1 IV Data 
            If DbDbl(drFN("L1DextroseVolume")) <> 0 Then
                ' Each IV line lists dextrose percentage, then "W" when electrolytes are zero or
                ' the electrolyte value with "NS" otherwise. Protein is shown only when nonzero.
                Line += _
                    "D " & DbDbl(drFN("L1DextrosePercentage")).ToStrISODecimalPlaces(, "FluidNutrition", "L1DextrosePercentage") & "% "
                If DbDbl(drFN("L1Electrolytes")) = 0 Then
                    Line += "W   "
                Else
                    Line += _
                        DbDbl(drFN("L1Electrolytes")).ToStrISODecimalPlaces(, "FluidNutrition", "L1Electrolytes") & " NS   "
                End If
                If Not DbDbl(drFN("L1Protein")) = 0 Then
                    Line += "P " & DbDbl(drFN("L1Protein")).ToStrISODecimalPlaces(, "FluidNutrition", "L1Protein") & "   "
                End If
            End If
            'Lipids
            If DbDbl(drFN("LipidsVolume")) <> 0 Then
                ' Lipids are shown as grams per kg from FNCalcs rather than as the stored
                ' LipidsVolume.
                Line += "L " & FNCalcs.LipidGramsPerKg.ToStrISODecimalPlaces(5) & "   "
            End If
            If Line <> "" Then
                ' The dextrose volume is appended after the lipid part so it closes the line, and
                ' the "IV   " prefix is placed in front last.
                Line += DbDbl(drFN("L1DextroseVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "L1DextroseVolume") & "ml    "
                Line = "IV   " & Line
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            'L2 IV Data 
            If DbDbl(drFN("L2DextroseVolume")) <> 0 Then
                Line += _
                    "D " & DbDbl(drFN("L2DextrosePercentage")).ToStrISODecimalPlaces(, "FluidNutrition", "L2DextrosePercentage") & "% "
                If DbDbl(drFN("L2Electrolytes")) = 0 Then
                    Line += "W   "
                Else
                    Line += _
                        DbDbl(drFN("L2Electrolytes")).ToStrISODecimalPlaces(, "FluidNutrition", "L2Electrolytes") & " NS   "
                End If
                If Not DbDbl(drFN("L2Protein")) = 0 Then
                    Line += "P " & DbDbl(drFN("L2Protein")).ToStrISODecimalPlaces(, "FluidNutrition", "L2Protein") & "   "
                End If
            End If
            If Line <> "" Then
                Line += DbDbl(drFN("L2DextroseVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "L2DextroseVolume") & "ml    "
                Line = "IV   " & Line
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            'L3 IV Data 
            If DbDbl(drFN("L3DextroseVolume")) <> 0 Then
                Line += _
                    "D " & DbDbl(drFN("L3DextrosePercentage")).ToStrISODecimalPlaces(, "FluidNutrition", "L3DextrosePercentage") & "% "
                If DbDbl(drFN("L3Electrolytes")) = 0 Then
                    Line += "W   "
                Else
                    Line += _
                        DbDbl(drFN("L3Electrolytes")).ToStrISODecimalPlaces(, "FluidNutrition", "L3Electrolytes") & " NS   "
                End If
                If Not DbDbl(drFN("L3Protein")) = 0 Then
                    Line += "P " & DbDbl(drFN("L3Protein")).ToStrISODecimalPlaces(, "FluidNutrition", "L3Protein") & "   "
                End If
            End If
            If Line <> "" Then
                Line += DbDbl(drFN("L3DextroseVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "L3DextroseVolume") & "ml    "
                Line = "IV   " & Line
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            'Neo Profiles
            Print_NeoProfile()

            'LFT
            Print_LFTforFN()

            'Lowest Bilirubin and Bilirubin Parameters Needed for Billing
            Format_Bili_Lines_Get_BiliValues()

            'Add Totals
            Line = _
                "Total Fluid per Day: " & _
                FNCalcs.TotalFluid.ToStrISODecimalPlaces(5) & "ml   " & _
                FNCalcs.TotalFluidPerKg.ToStrISODecimalPlaces(5) & "ml/kg/day    " & _
                FNCalcs.TotalCaloriesPerKg.ToStrISODecimalPlaces(5) & "calories/kg/day    "
            ' All three totals come from FNCalcs and are printed whenever a FluidNutrition row
            ' exists, even when every feeding and IV volume is zero.
            Print_Line(Line, 3, LineTypeEnum.DataLine)

            'Stools    ' DAILY Report Only 
            If DbDbl(drFN("StoolsCount")) <> 0 Then
                ' A nonzero StoolsCount takes priority; StoolsVolume is used only when the count
                ' is zero.
                Line = "Stools: " & DbDbl(drFN("StoolsCount")).ToStrISODecimalPlaces(, "FluidNutrition", "StoolsCount") & "   "
            ElseIf DbDbl(drFN("StoolsVolume")) <> 0 Then
                Line = "Stools: " & DbDbl(drFN("StoolsVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "StoolsVolume") & " ml   "
            End If
            'This was added so stool amount would still show up even if no color or consistancy was entered as not to confuse parents
            'since we feed in both a NG and Stool when the baby has no stools.
            If Trim(Line) <> "" Then
                If Trim(DbStr(drFN("Guaic"))) <> "" Then
                    Line += "Guaiac " & DbStr(drFN("Guaic")) & "     "
                End If
            End If

            'Urine
            If DbDbl(drFN("UrineVolume")) <> 0 Then
                ' Volume with hours takes priority over voids. The hourly rate is added only when
                ' UrineHours is nonzero, which avoids dividing by zero. It is volume / hours /
                ' (MyWW.fo.Value / 1000); for example, 24 ml over 8 hours with a value of 3000
                ' gives 24 / 8 / 3 = 1 ml/kg/hour.
                Line += "Urine: " & DbDbl(drFN("UrineVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "UrineVolume") & "ml for " & DbDbl(drFN("UrineHours")).ToStrISODecimalPlaces(, "FluidNutrition", "UrineHours") & " hours     "
                If DbDbl(drFN("UrineHours")) <> 0 Then
                    Line += (DbDbl(drFN("UrineVolume")) / DbDbl(drFN("UrineHours")) / (MyWW.fo.Value / 1000)).ToStrISODecimalPlaces(, "FluidNutrition", "UrineVolume") & " ml/kg/hour   "
                End If
            ElseIf DbDbl(drFN("UrineVoids")) <> 0 Then
                Line += "Urine: " & DbDbl(drFN("UrineVoids")).ToStrISODecimalPlaces(, "FluidNutrition", "UrineVoids") & " voids      "
            End If
            If Trim(Line) <> "" Then
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

            'NG
            If DbDbl(drFN("NGVolume")) <> 0 Then
                ' NG/GT output gets its own line with its color, and only when NGVolume is
                ' nonzero.
                Line = "NG/GT: " & DbDbl(drFN("NGVolume")).ToStrISODecimalPlaces(, "FluidNutrition", "NGVolume") & " ml   " & DbStr(drFN("NGColor"))
                Print_Line(Line, 3, LineTypeEnum.DataLine)
            End If

        End If
        ' Runs whether or not a FluidNutrition row was found, so the GeneralHealth medications
        ' always close this section.
        Ordered_Meds_For("GeneralHealth")
    End Sub

End Class

End Namespace
