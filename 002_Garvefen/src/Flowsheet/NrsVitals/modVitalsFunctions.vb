Imports Garvefen.Flowsheet.NrsOutputs

Namespace Flowsheet.NrsVitals
    Friend Module modVitalsFunctions
        ''' <summary>
        ''' Shows only one source, in the order arterial, UAC, then cuff. The source is chosen only
        ''' by a present systolic value. A missing diastolic shows "--" and the mean follows
        ''' unbracketed, e.g. " 60/35 45". When no systolic value is present it returns "".
        ''' </summary>
        Public Function FormatBPTextForQuickView(drNrsVitals1 As DataRow) As String
            Dim bptext As String = ""

            ' Only the systolic column picks the source. If ArtSyst is null while ArtDias holds a
            ' value, the arterial values are skipped and UAC is tested next. For ArtSyst 60,
            ' ArtDias null and ArtMean 45, the result is " 60/-- 45".
            If Not (IsDBNull(drNrsVitals1.Item("ArtSyst"))) Then
                ' The leading space is added before the systolic value, so every non-empty result
                ' starts with a space and callers receive it untrimmed.
                bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("ArtSyst")) & "/"
                If Not (IsDBNull(drNrsVitals1.Item("ArtDias"))) Then
                    bptext = bptext & GenericADO.DbInt(drNrsVitals1.Item("ArtDias"))
                Else
                    bptext = bptext & "--"
                End If
                If Not (IsDBNull(drNrsVitals1.Item("ArtMean"))) Then
                    bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("ArtMean"))
                End If
                ' Returning here means UAC and cuff values in the same row are never read, even
                ' when present.
                Return bptext
            ElseIf Not (IsDBNull(drNrsVitals1.Item("UACSyst"))) Then
                bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("UACSyst")) & "/"
                If Not (IsDBNull(drNrsVitals1.Item("UACDias"))) Then
                    bptext = bptext & GenericADO.DbInt(drNrsVitals1.Item("UACDias"))
                Else
                    bptext = bptext & "--"
                End If
                If Not (IsDBNull(drNrsVitals1.Item("UACMean"))) Then
                    bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("UACMean"))
                End If
                Return bptext
            ElseIf Not (IsDBNull(drNrsVitals1.Item("CuffSyst"))) Then
                bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("CuffSyst")) & "/"
                If Not (IsDBNull(drNrsVitals1.Item("CuffDias"))) Then
                    bptext = bptext & GenericADO.DbInt(drNrsVitals1.Item("CuffDias"))
                Else
                    bptext = bptext & "--"
                End If
                If Not (IsDBNull(drNrsVitals1.Item("CuffMean"))) Then
                    bptext = bptext & " " & GenericADO.DbInt(drNrsVitals1.Item("CuffMean"))
                End If
                Return bptext
            Else
                Return bptext
            End If

        End Function

        ''' <summary>
        ''' The row is taken from currentEntry.DrEntry, so that row must carry every column
        ''' FormatBPText reads, ObsID included, or the indexer throws.
        ''' </summary>
        Public Sub FormatBPTextForVitalsRecord(currentEntry As mdlFlowsheet)
            ' Stores the raw site and observation IDs; untranslated, as the record keeps them.
            currentEntry("BPText") = FormatBPText(currentEntry.DrEntry, False)
        End Sub

        Public Function FormatBPTextForPrint(drNrsVitals1 As DataRow) As String
            ' Translates code lists through the Internal* columns, so the row must include
            ' InternalCuffSiteID, InternalArtSiteID and InternalObsID.
            Return FormatBPText(drNrsVitals1, True)
        End Function

        ''' <summary>
        ''' Builds every source that has any value, in the order cuff, arterial, then UAC. A
        ''' calibration flag alone is enough to output the ART or UAC part, e.g. "ART:  --/--
        ''' Calibrated". UAC has no site field.
        ''' </summary>
        Private Function FormatBPText(dr As DataRow, translateCodesLists As Boolean) As String
            ' Each part stays "" when its source has no value, so the later concatenation simply
            ' skips that source and no empty label appears.
            Dim bpTextCuff As String = ""
            Dim bpTextArt As String = ""
            Dim bpTextUAC As String = ""
            ' Or evaluates every test; a DataRow throws if any named column is absent.
            If Not IsDBNull(dr("CuffSiteID")) Or
               Not IsDBNull(dr("CuffSyst")) Or
               Not IsDBNull(dr("CuffDias")) Or
               Not IsDBNull(dr("CuffMean")) Then
                ' The site is appended straight after "CUFF: " and the systolic step adds its own
                ' leading space. A site gives "CUFF: <site> 60 /", and no site gives "CUFF:  60
                ' /".
                bpTextCuff = "CUFF: "
                If Not IsDBNull(dr("CuffSiteID")) Then
                    If translateCodesLists Then
                        ' Presence is judged on CuffSiteID, but the text comes from
                        ' InternalCuffSiteID when translating. Both columns must therefore exist
                        ' in a print row.
                        bpTextCuff = bpTextCuff & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(dr("InternalCuffSiteID")))
                    Else
                        bpTextCuff = bpTextCuff & GenericADO.DbStr(dr("CuffSiteID"))
                    End If
                End If
                If Not IsDBNull(dr("CuffSyst")) Then
                    ' Unlike the quick view, a space precedes the slash and the mean goes in
                    ' parentheses, e.g. " 60 /35 (45)".
                    bpTextCuff = bpTextCuff & " " & GenericADO.DbInt(dr("CuffSyst")) & " /"
                Else
                    bpTextCuff = bpTextCuff & " --/"
                End If
                If Not IsDBNull(dr("CuffDias")) Then
                    bpTextCuff = bpTextCuff & GenericADO.DbInt(dr("CuffDias"))
                Else
                    bpTextCuff = bpTextCuff & "--"
                End If
                If Not IsDBNull(dr("CuffMean")) Then
                    bpTextCuff = bpTextCuff & " (" & GenericADO.DbInt(dr("CuffMean")) & ")"
                End If
                ' Each part ends with its own separator. When parts are joined, this is what
                ' divides, for example, the cuff text from the arterial text that follows.
                bpTextCuff = bpTextCuff & ",   "
            End If
            If Not IsDBNull(dr("ArtSiteID")) Or
               Not IsDBNull(dr("ArtSyst")) Or
               Not IsDBNull(dr("ArtDias")) Or
               Not IsDBNull(dr("ArtMean")) Or
               GenericADO.DbBool(dr("ArtCalib")) Then
                bpTextArt = "ART: "
                ' The site is handled exactly as for cuff: presence is tested on ArtSiteID and the
                ' text comes from InternalArtSiteID when translating.
                If Not IsDBNull(dr("ArtSiteID")) Then
                    If translateCodesLists Then
                        bpTextArt = bpTextArt & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(dr("InternalArtSiteID")))
                    Else
                        bpTextArt = bpTextArt & GenericADO.DbStr(dr("ArtSiteID"))
                    End If
                End If
                If Not IsDBNull(dr("ArtSyst")) Then
                    bpTextArt = bpTextArt & " " & GenericADO.DbInt(dr("ArtSyst")) & " /"
                Else
                    bpTextArt = bpTextArt & " --/"
                End If
                If Not IsDBNull(dr("ArtDias")) Then
                    bpTextArt = bpTextArt & GenericADO.DbInt(dr("ArtDias"))
                Else
                    bpTextArt = bpTextArt & "--"
                End If
                If Not IsDBNull(dr("ArtMean")) Then
                    bpTextArt = bpTextArt & " (" & GenericADO.DbInt(dr("ArtMean")) & ")"
                End If
                ' "Calibrated" follows the mean after two spaces. With only the flag set, the part
                ' is "ART:  --/--  Calibrated,   ".
                If GenericADO.DbBool(dr("ArtCalib")) Then
                    bpTextArt = bpTextArt & "  Calibrated"
                End If
                bpTextArt = bpTextArt & ",   "
            End If
            ' UAC has no site test, so its text always begins "UAC:" followed by two spaces before
            ' the systolic value or "--".
            If Not IsDBNull(dr("UACSyst")) Or
               Not IsDBNull(dr("UACDias")) Or
               Not IsDBNull(dr("UACMean")) Or
               GenericADO.DbBool(dr("UACCalib")) Then
                bpTextUAC = "UAC: "
                If Not IsDBNull(dr("UACSyst")) Then
                    bpTextUAC = bpTextUAC & " " & GenericADO.DbInt(dr("UACSyst")) & " /"
                Else
                    bpTextUAC = bpTextUAC & " --/"
                End If
                If Not IsDBNull(dr("UACDias")) Then
                    bpTextUAC = bpTextUAC & GenericADO.DbInt(dr("UACDias"))
                Else
                    bpTextUAC = bpTextUAC & "--"
                End If
                If Not IsDBNull(dr("UACMean")) Then
                    bpTextUAC = bpTextUAC & " (" & GenericADO.DbInt(dr("UACMean")) & ")"
                End If
                If GenericADO.DbBool(dr("UACCalib")) Then
                    bpTextUAC = bpTextUAC & "  Calibrated"
                End If
                ' This separator has two trailing spaces, not three. The final Trim removes them
                ' anyway when UAC is last and no observations follow.
                bpTextUAC = bpTextUAC & ",  "
            End If
            ' The parts are joined in the fixed order cuff, arterial, UAC, with observations last.
            ' A row with only UAC values produces just the UAC part.
            Dim combindedString As String
            If translateCodesLists Then
                ' Observations are appended after the last ", " separator.
                combindedString = Trim(bpTextCuff & bpTextArt & bpTextUAC & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(GenericADO.DbStr(dr("InternalObsID"))))
            Else
                ' Raw ObsID text is appended as stored. Its presence means the last part's
                ' trailing comma is no longer at the end, so that comma survives into the result.
                combindedString = Trim(bpTextCuff & bpTextArt & bpTextUAC & GenericADO.DbStr(dr("ObsID")))
            End If
            ' Trim runs first so trailing spaces no longer hide the final comma. Without
            ' observations, "CUFF:  60 /35 (45),   " ends as "CUFF:  60 /35 (45)".
            combindedString = combindedString.TrimEnd(",")
            ' A row with no blood pressure values and no observations yields "". TrimEnd removes
            ' every trailing comma, not just one.
            Return combindedString
        End Function


    End Module
End Namespace
