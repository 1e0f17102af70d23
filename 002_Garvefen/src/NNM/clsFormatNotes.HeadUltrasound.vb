' Turns one head-ultrasound or CT-scan DataRow into lines of a formatted note, writing each line
' through Print_Line with LineTypeEnum.DataLine. For ultrasounds, the left and right bleed grades
' and the PVL results are each mapped to a numeric rank. When the ranks match and a left status is
' present, the two sides are merged into one "bilaterally" line; otherwise the higher-ranked side
' is printed first. Vasculopathy, other findings and, for the most recent exam only, the next-exam
' lines follow. CT scans print a header, pass the row to the IVH or non-IVH routine, then add
' next-exam lines and other findings; DarFormat adds a "D:" prefix to each line printed here.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Garvefen.Utilities.ADO
Imports GlobalRoutines.CommonDeclarations
Imports Garvefen.Utilities.Dates
Imports Garvefen.Utilities.Misc
Imports GlobalRoutines.Utilities

Namespace NNM
Partial Public Class clsFormatNotes

#Region "Code"

#Region "Head Ultrasound Methods"
    ''' <summary>
    ''' Prints the exam header at level 3 and every finding at level 4, in a fixed order: bleed
    ''' grade, PVL, vasculopathy, other findings, then next-exam lines. Each section is skipped when
    ''' its text ends up blank.
    ''' </summary>
    Private Sub Gen_Ultrasound_Detail(ByVal drHeadUltrasound As DataRow, ByVal MostRecentUltrasound As Boolean)

        ' A rank of -1 means the result was blank or did not exactly match any of the listed
        ' texts. Such a side still takes part in the rank comparisons below.
        Dim intLeftRank As Integer = -1
        Dim intRightRank As Integer = -1
        Dim strLeftSide, strText As String
        Dim blnSameBleed As Boolean

        ' determine same worst left/right finding
        Select Case GenericADO.DbStr(drHeadUltrasound.Item("LeftResult"))
            ' Matching is by exact text, so a value that differs in case or spacing, such as
            ' "grade I", keeps rank -1.
            Case "No bleed" : intLeftRank = 0
            Case "Grade I" : intLeftRank = 1
            Case "Grade II" : intLeftRank = 2
            Case "Grade III" : intLeftRank = 3
            Case "Grade IV" : intLeftRank = 4
        End Select

        Select Case GenericADO.DbStr(drHeadUltrasound.Item("RightResult"))
            Case "No bleed" : intRightRank = 0
            Case "Grade I" : intRightRank = 1
            Case "Grade II" : intRightRank = 2
            Case "Grade III" : intRightRank = 3
            Case "Grade IV" : intRightRank = 4
        End Select

        ' The header is printed even when the row has no findings, so each exam always gets at
        ' least this line.
        strText = "Ultrasound Exam: " & GenericADO.DbDateTimeCombineStr(drHeadUltrasound.Item("DataDate"), drHeadUltrasound.Item("DataTime"))
        If DarFormat Then
            strText = "D:  " & strText
        End If
        Print_Line(strText, 3, LineTypeEnum.DataLine)

        ' Only LeftStatus is tested, not RightStatus. Two unranked sides (both -1) with a left
        ' status also count as the same. Example: left "Grade II", right "Grade II", LeftStatus
        ' blank gives False, so each side is printed on its own line.
        If (intLeftRank = intRightRank And Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftStatus"))) <> "") Then
            blnSameBleed = True
        Else
            blnSameBleed = False
        End If

        strLeftSide = ""
        ' Len returns a number, and any nonzero length converts to True here, so this branch means
        ' "LeftResult is not blank".
        If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftResult")))) Then
            If Not blnSameBleed Then
                strLeftSide = GenericADO.DbStr(drHeadUltrasound.Item("LeftResult")) & " Left" & "   "
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftStatus")))) Then
                    strLeftSide = strLeftSide & GenericADO.DbStr(drHeadUltrasound.Item("LeftStatus")) & "  "
                End If
            Else
                ' bilateral will handle this at the end.
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftStatus")))) Then
                    ' In the bilateral case the grade is printed once in the combined line, so
                    ' each side string holds only its status text.
                    strLeftSide = "Left side " & GenericADO.DbStr(drHeadUltrasound.Item("LeftStatus")) & "  "
                End If
            End If
        End If
        ' Hydrocephalus is added whether or not a result was recorded. If the side string is still
        ' empty, the phrase itself names the side.
        If GenericADO.DbBool(drHeadUltrasound.Item("LeftHydrocephalus")) Then
            If Trim(strLeftSide) = "" Then
                strLeftSide = "Left hydrocephalus present "
            Else
                strLeftSide = strLeftSide & " " & "Hydrocephalus present "
            End If
        End If

        Dim strResults, strStatus, strRightSide As String
        strRightSide = ""
        ' Same construction as the left side, but the result and status are read into locals once
        ' instead of being fetched again for each test.
        If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightResult")))) Then
            strResults = GenericADO.DbStr(drHeadUltrasound.Item("RightResult"))
            strStatus = GenericADO.DbStr(drHeadUltrasound.Item("RightStatus"))
            If Not blnSameBleed Then
                strRightSide = strResults & " Right" & "   "
                If Len(Trim(strStatus)) Then
                    strRightSide = strRightSide & strStatus & " "
                End If
            Else
                ' bilateral will handle this at the end.
                If Len(Trim(strStatus)) Then
                    strRightSide = "Right side " & strStatus & " "
                End If
            End If
        End If
        If GenericADO.DbBool(drHeadUltrasound.Item("RightHydrocephalus")) Then
            If Trim(strRightSide) = "" Then
                strRightSide = "Right hydrocephalus present "
            Else
                strRightSide = strRightSide & " " & "Hydrocephalus present "
            End If
        End If

        ' Example: both sides "Grade III", left status "stable", right status "new". The line
        ' becomes "Grade III bilaterally    Left side stable     Right side new ". The bilateral
        ' text comes from LeftResult only.
        If blnSameBleed Then
            strText = ""
            strText = strText & GenericADO.DbStr(drHeadUltrasound.Item("LeftResult")) & " bilaterally    "
            strText = strText & strLeftSide & "   " & strRightSide
            If DarFormat Then
                strText = "D:  " & strText
            End If
            Print_Line(strText, 4, LineTypeEnum.DataLine)
        Else
            ' The side with the higher rank is printed first. When the ranks are equal here
            ' (possible only when LeftStatus is blank) or the right side is higher, the right side
            ' goes first. Example: left Grade IV (4), right Grade I (1) prints the left line, then
            ' the right line.
            If intLeftRank > intRightRank Then
                If Trim(strLeftSide) <> "" Then
                    strText = ""
                    strText = strText & strLeftSide
                    If DarFormat Then
                        strText = "D:  " & strText
                    End If
                    Print_Line(strText, 4, LineTypeEnum.DataLine)
                End If
                If Trim(strRightSide) <> "" Then
                    strText = ""
                    strText = strText & strRightSide
                    If DarFormat Then
                        strText = "D:  " & strText
                    End If
                    Print_Line(strText, 4, LineTypeEnum.DataLine)
                End If
            Else
                If Trim(strRightSide) <> "" Then
                    strText = ""
                    strText = strText & strRightSide
                    If DarFormat Then
                        strText = "D:  " & strText
                    End If
                    Print_Line(strText, 4, LineTypeEnum.DataLine)
                End If
                If Trim(strLeftSide) <> "" Then
                    strText = ""
                    strText = strText & strLeftSide
                    If DarFormat Then
                        strText = "D:  " & strText
                    End If
                    Print_Line(strText, 4, LineTypeEnum.DataLine)
                End If
            End If
        End If

        ' The ranks are reset so a PVL value that does not match a listed result gets -1 instead
        ' of keeping the bleed rank. The PVL scale runs 0 to 3.
        intLeftRank = -1
        intRightRank = -1

        Select Case GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLResult"))
            Case "No PVL" : intLeftRank = 0
            Case "Increased density" : intLeftRank = 1
            Case "Single cyst" : intLeftRank = 2
            Case "Multi-cystic" : intLeftRank = 3
        End Select
        Select Case GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLResult"))
            Case "No PVL" : intRightRank = 0
            Case "Increased density" : intRightRank = 1
            Case "Single cyst" : intRightRank = 2
            Case "Multi-cystic" : intRightRank = 3
        End Select

        ' blnSameBleed is reused for PVL with the same rule: equal ranks plus a nonblank left PVL
        ' status.
        If (intLeftRank = intRightRank And Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLStatus"))) <> "") Then
            blnSameBleed = True
        Else
            blnSameBleed = False
        End If
        strLeftSide = ""
        ' Tracks whether "Location: " has already been written, so later locations are only joined
        ' with commas. Example: Frontal and Occipital set gives "Left Side: Single cyst, Location:
        ' Frontal, Occipital".
        Dim blnHasLocation As Boolean = False
        ' The location flags are read only when the side has a PVL result. Without a result, no
        ' location is printed even if a flag is set.
        If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLResult")))) Then
            If Not blnSameBleed Then
                strLeftSide = "Left Side: " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLResult"))
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLStatus")))) Then
                    strLeftSide = strLeftSide & ",   " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLStatus"))
                End If
            Else
                ' bilateral will handle this at the end.
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLStatus")))) Then
                    strLeftSide = "Left side: " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLStatus"))
                End If

            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("LeftSidePVLFrontal")) Then
                If strLeftSide = "" Then strLeftSide = "Left Side: "
                blnHasLocation = True
                strLeftSide = strLeftSide & ", Location: Frontal"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("LeftSidePVLParietal")) Then
                If strLeftSide = "" Then strLeftSide = "Left Side: "
                If blnHasLocation Then
                    strLeftSide = strLeftSide & ", "
                Else
                    blnHasLocation = True
                    strLeftSide = strLeftSide & ", " & "Location: "
                End If
                strLeftSide = strLeftSide & "Parietal"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("LeftSidePVLOccipital")) Then
                If strLeftSide = "" Then strLeftSide = "Left Side: "
                If blnHasLocation Then
                    strLeftSide = strLeftSide & ", "
                Else
                    blnHasLocation = True
                    strLeftSide = strLeftSide & ", " & "Location: "
                End If
                strLeftSide = strLeftSide & "Occipital"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("LeftSidePVLCaudothalamic")) Then
                If strLeftSide = "" Then strLeftSide = "Left Side: "
                If blnHasLocation Then
                    strLeftSide = strLeftSide & ", "
                Else
                    blnHasLocation = True
                    strLeftSide = strLeftSide & ", " & "Location: "
                End If
                strLeftSide = strLeftSide & "Caudothalamic"
            End If

        End If
        Dim strRightSidePVL As String
        strRightSidePVL = ""
        ' The location flag is cleared so the right side starts its own "Location: " label.
        blnHasLocation = False
        If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLResult")))) Then
            ' This uses the flag computed from the left status. In the bilateral case the right
            ' string therefore carries only its own status, and it stays empty when
            ' RightSidePVLStatus is blank.
            If Not blnSameBleed Then
                strRightSidePVL = "Right Side: " & GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLResult"))
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLStatus")))) Then
                    strRightSidePVL = strRightSidePVL & ",   " & GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLStatus"))
                End If
            Else
                ' bilateral will handle this at the end.
                If Len(Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLStatus")))) Then
                    strRightSidePVL = "Right Side: " & GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLStatus"))
                End If

            End If
            ' The location order (Frontal, Parietal, Occipital, Caudothalamic) mirrors the left
            ' side, so both sides list their locations in the same sequence.
            If GenericADO.DbBool(drHeadUltrasound.Item("RightSidePVLFrontal")) Then
                If strRightSidePVL = "" Then strRightSidePVL = "Right Side:"
                blnHasLocation = True
                strRightSidePVL = strRightSidePVL & ", Location: Frontal"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("RightSidePVLParietal")) Then
                If strRightSidePVL = "" Then strRightSidePVL = "Right Side: "
                If blnHasLocation Then
                    strRightSidePVL = strRightSidePVL & ", "
                Else
                    blnHasLocation = True
                    strRightSidePVL = strRightSidePVL & ", " & "Location: "
                End If
                strRightSidePVL = strRightSidePVL & "Parietal"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("RightSidePVLOccipital")) Then
                If strRightSidePVL = "" Then strRightSidePVL = "Right Side: "
                If blnHasLocation Then
                    strRightSidePVL = strRightSidePVL & ", "
                Else
                    blnHasLocation = True
                    strRightSidePVL = strRightSidePVL & ", " & "Location: "
                End If
                strRightSidePVL = strRightSidePVL & "Occipital"
            End If
            If GenericADO.DbBool(drHeadUltrasound.Item("RightSidePVLCaudothalamic")) Then
                If strRightSidePVL = "" Then strRightSidePVL = "Right Side: "
                If blnHasLocation Then
                    strRightSidePVL = strRightSidePVL & ", "
                Else
                    blnHasLocation = True
                    strRightSidePVL = strRightSidePVL & ", " & "Location: "
                End If
                strRightSidePVL = strRightSidePVL & "Caudothalamic"
            End If

        End If
        ' Example: both sides "Single cyst", statuses "stable" and "resolving" give "PVL: Single
        ' cyst bilaterally;  (Left side: stable);  (Right Side: resolving)". Each part is added
        ' only if that side's string is not blank.
        If blnSameBleed Then
            strText = "PVL: " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLResult")) & " bilaterally"
            If Trim(strLeftSide) <> "" Then
                strText = strText & ";  " & "(" & strLeftSide & ")"
            End If
            If Trim(strRightSidePVL) <> "" Then
                strText = strText & ";  " & "(" & strRightSidePVL & ")"
            End If
            If Trim(strText) <> "" Then
                If DarFormat Then
                    strText = "D:  " & strText
                End If
                Print_Line(strText, 4, LineTypeEnum.DataLine)
            End If
        Else
            ' strText is cleared so a side that produced nothing cannot leave the earlier bleed
            ' text to be printed again.
            strText = ""
            ' The "PVL: " label is added only to the first side printed; the second side is joined
            ' with "; ". Ties and a higher right rank put the right side first.
            If intLeftRank > intRightRank Then
                If Trim(strLeftSide) <> "" Then
                    strText = "PVL: " & "(" & strLeftSide & ")"
                End If
                If Trim(strRightSidePVL) <> "" Then
                    If Trim(strText) <> "" Then
                        strText = strText & "; " & "(" & strRightSidePVL & ")"
                    Else
                        strText = "PVL: " & "(" & strRightSidePVL & ")"
                    End If
                End If
            Else
                If Trim(strRightSidePVL) <> "" Then
                    strText = "PVL: " & "(" & strRightSidePVL & ")"
                End If
                If Trim(strLeftSide) <> "" Then
                    If Trim(strText) <> "" Then
                        strText = strText & "; " & "(" & strLeftSide & ")"
                    Else
                        strText = "PVL: " & "(" & strLeftSide & ")"
                    End If
                End If
            End If
            ' When neither side produced text, no PVL line is printed at all.
            If Trim(strText) <> "" Then
                If DarFormat Then
                    strText = "D:  " & strText
                End If
                Print_Line(strText, 4, LineTypeEnum.DataLine)
            End If
        End If

        ' print vasculopathy
        ' print vasc left, vasc right, etc
        ' if left = right, combine

        strText = ""
        ' The two sides are merged only when their texts are exactly equal and not blank. Example:
        ' both "mild" gives "Mineralizing Vasculopathy bilaterally mild". Left "mild", right
        ' "severe" gives "Mineralizing Vasculopathy Left Side mild,  Right Side severe".
        If GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLVasculopathy")) = GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLVasculopathy")) And Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLVasculopathy"))) <> "" Then
            strText = strText & "Mineralizing Vasculopathy bilaterally " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLVasculopathy"))
        Else
            If Trim(GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLVasculopathy"))) <> "" Then
                strText = strText & "Mineralizing Vasculopathy Left Side " & GenericADO.DbStr(drHeadUltrasound.Item("LeftSidePVLVasculopathy"))
            End If
            If Trim(GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLVasculopathy"))) <> "" Then
                If Trim(strText) <> "" Then
                    strText = strText & ", "
                Else
                    ' When only the right side has a value, the label is written here, giving
                    ' "Mineralizing Vasculopathy Right Side x".
                    strText = strText & "Mineralizing Vasculopathy"
                End If
                strText = strText & " Right Side " & GenericADO.DbStr(drHeadUltrasound.Item("RightSidePVLVasculopathy"))
            End If
        End If
        If Trim(strText) <> "" Then
            If DarFormat Then
                strText = "D:  " & strText
            End If
            Print_Line(strText, 4, LineTypeEnum.DataLine)
        End If

        strText = ""
        ' The free-text field is printed as stored, once it has been checked to be non-blank after
        ' trimming.
        If Trim(GenericADO.DbStr(drHeadUltrasound.Item("OtherFindings"))) <> "" Then
            strText = "Other Findings: " & GenericADO.DbStr(drHeadUltrasound.Item("OtherFindings"))
            If DarFormat Then
                strText = "D:  " & strText
            End If
            Print_Line(strText, 4, LineTypeEnum.DataLine)
        End If

        ' if most recent
        ' add in next scan line.
        If MostRecentUltrasound Then
            ' Next-exam lines are added only for the row the caller marks as most recent, at the
            ' same level 4 as the findings.
            Print_Next_Exam_Lines(drHeadUltrasound, 4)
        End If

    End Sub
#End Region

#Region "CT Scan Methods"
    ''' <summary>
    ''' Prints a CT header naming the exam type, then the IVH or non-IVH detail. For the most recent
    ''' scan only, next-exam lines follow, and other findings come last.
    ''' </summary>
    Private Sub Gen_CTScan_Detail(ByVal drCTScans As DataRow, ByVal MostRecentCTScan As Boolean)

        Dim strText As String
        ' determine CT with or without contrast ( have this in the loop )
        strText = GenericADO.DbStr(drCTScans.Item("ExamType")) & " Exam: " & GenericADO.DbDateTimeCombineStr(drCTScans.Item("DataDate"), drCTScans.Item("DataTime"))
        If DarFormat Then
            strText = "D:  " & strText
        End If
        Print_Line(strText, 3, LineTypeEnum.DataLine)

        ' The ivh flag chooses which detail routine receives the row. Exactly one of the two runs
        ' for each scan.
        If GenericADO.DbBool(drCTScans.Item("ivh")) Then
            ' yes IVH
            Gen_CTScan_IVH(drCTScans)
        Else
            ' no.
            Gen_CTScan_nonIVH(drCTScans)
        End If

        ' if most recent
        ' add in next scan line.
        If MostRecentCTScan Then
            ' Unlike the ultrasound method, next-exam lines here come before other findings.
            Print_Next_Exam_Lines(drCTScans, 4)
        End If

        If Trim(GenericADO.DbStr(drCTScans.Item("OtherFindings"))) <> "" Then
            ' With DarFormat, other findings are printed at level 3 with extra spaces after the
            ' prefix. Without it, they are printed at level 4 and have no prefix.
            If DarFormat Then
                strText = "D:    Other findings: " & GenericADO.DbStr(drCTScans.Item("OtherFindings"))
                Print_Line(strText, 3, LineTypeEnum.DataLine)
            Else
                strText = "Other findings: " & GenericADO.DbStr(drCTScans.Item("OtherFindings"))
                Print_Line(strText, 4, LineTypeEnum.DataLine)
            End If
        End If

    End Sub
#End Region

#End Region

End Class
End Namespace
