' Keeps the wounds grid on a flowsheet form in step with the selected Nursing Cares row, and
' offers to copy wound entries into a new Nursing Cares entry. OnRowChange hands control to
' UpdateWoundsGrid, which reloads or clears the wounds grid and sets its buttons and its caption
' through SetSplit1Caption. PromptToCopyWounds picks a source Nursing Cares entry, either from the
' previous flowsheet day in the database or from earlier rows of the current modelset. After the
' user agrees, it passes the source wounds to PerformWoundCopy, which shows them one dialog at a
' time.
Imports Garvefen.Flowsheet.Flowsheet.modFlowsheetEnums
Imports Garvefen.Flowsheet.FlowsheetFunctions


Namespace Flowsheet.NrsNursingCares
Module modNrsNursingCaresFunctions

    Public Sub OnRowChange(ByVal fs As frmFlowsheet, ByVal nursingCaresGrid As FlowsheetGrid)
        ' Row changes raised while the tab is refreshing are ignored, so the wounds grid is not
        ' rebuilt at that point.
        If Not fs.TabIsBeingRefreshed Then
            UpdateWoundsGrid(fs, DirectCast(nursingCaresGrid, FlowsheetGrid))
        End If
    End Sub


    ''' <summary>
    ''' A parent grid with no rows only disables the wounds buttons. Any mode other than display
    ''' mode empties the wounds grid, its caption and its comments. Display mode on a committed
    ''' parent row loads that row's wounds. A new, uncommitted parent row in display mode leaves the
    ''' wounds grid as it was.
    ''' </summary>
    Private Sub UpdateWoundsGrid(ByVal fs As frmFlowsheet, ByVal nursingCaresGrid As FlowsheetGrid)
        ' The form must hold a control named grdNrsWounds somewhere in its control tree: the True
        ' argument makes Find search nested controls, and indexing an empty result throws.
        Dim g As FlowsheetGrid = DirectCast(fs.Controls.Find("grdNrsWounds", True)(0), FlowsheetGrid)
        Dim wnds As mstFlowsheetWounds

        If nursingCaresGrid.Modelset.Count = 0 Then
            fs.DisableAllButtons(g.Parent, g.Definition.DBTableName)
        Else
            If nursingCaresGrid.DEMode <> NNM.modNNMForms.FormModeEnum.DisplayMode Then
                fs.DisableAllButtons(g.Parent, g.Definition.DBTableName)
                SetSplit1Caption(g, "")
                g.Modelset = Nothing
                If g.CommentsBox IsNot Nothing Then
                    g.CommentsBox.Text = ""
                End If
            Else
                If Not nursingCaresGrid.Modelset.CurrentEntry.IsNewAndUncommited Then
                    wnds = New mstFlowsheetWounds(DirectCast(fs.Infant, IInfant), g.Definition,
                                                       DirectCast(nursingCaresGrid.Modelset.CurrentEntry, mdlFlowsheetNursingCares))

                    If g.HasBeenBuiltAndAddedToForm Then
                        SetSplit1Caption(g, nursingCaresGrid.Modelset.CurrentEntry.FieldDate("DataTime").ToStrISOTimeFmt)
                    End If

                    g.Modelset = wnds

                    ' A revised Nursing Cares row still shows its wounds, but every wound button
                    ' is disabled.
                    If nursingCaresGrid.Modelset.CurrentEntry.FieldBool("Revised") Then
                        fs.DisableAllButtons(g.Parent, g.Definition.DBTableName)
                    Else
                        fs.SetButtonsToDisplayMode(g.Parent, g.Definition.DBTableName)
                    End If

                    ' With no wounds for this row, the comments box is cleared so it does not keep
                    ' text from the previously selected row.
                    If wnds.Count = 0 AndAlso Not g.CommentsBox Is Nothing Then g.CommentsBox.Text = ""
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' The base caption is reread from the definition's second split on every call, so the suffix
    ''' is replaced rather than stacked. For example, "Wounds" with "08:30" gives "Wounds for
    ''' 08:30", and an empty string restores "Wounds".
    ''' </summary>
    Public Sub SetSplit1Caption(ByVal woundsGrid As FlowsheetGrid, ByVal dateTimeForCaption As String)
        Dim gcap As String

        gcap = woundsGrid.Definition.Splits(1).FieldStr("Caption")

        If dateTimeForCaption <> "" Then
            woundsGrid.Splits(1).Caption = gcap & " for " & dateTimeForCaption
        Else
            woundsGrid.Splits(1).Caption = gcap
        End If
    End Sub

    ''' <summary>
    ''' With a single modelset row, the source comes from the previous flowsheet day in the
    ''' database, gated by a second setting. Otherwise the source is the row matching
    ''' copyFromNursingCareID when that is set, or else the latest non-revised row before the last
    ''' one. Nothing is asked when no source is found or the source has no wounds.
    ''' </summary>
    Public Sub PromptToCopyWounds(ByVal currentEntry As mdlFlowsheetNursingCares, ByVal mst As mstFlowsheetNursingCares)

        If currentEntry.mdlBeingRevised Is Nothing AndAlso NNM.NNMConfig.NNMConfigItem("AllowWoundCaresDefault") Then
            Dim mdlOldNursingCare As mdlFlowsheetNursingCares = Nothing
            Dim mstOldWounds As mstFlowsheetWounds
            Dim TemplateFound As Boolean = False

            If mst.DataView.Count = 1 Then 'From template
                If NNM.NNMConfig.NNMConfigItem("AllowWoundCaresDefaultFromYesterday") Then
                    Dim sql As String
                    Dim tempNursingCareID As Integer
                    Dim startDate As Date

                    ' If the start time returned for the entry is T, startDate is T minus one day
                    ' and endDate is T, because AddDays(-1).AddDays(1) cancels out. The query ends
                    ' one minute before T.
                    startDate = currentEntry.FieldDate("DataDateTime").DetermineFlowsheetStartDateTimeForDateTime.AddDays(-1)
                    Dim endDate As Date = currentEntry.FieldDate("DataDateTime").
                        DetermineFlowsheetStartDateTimeForDateTime.AddDays(-1).AddDays(1)

                    ' Rows come from nrswounds, so only a non-revised Nursing Cares entry with at
                    ' least one wound row can be returned; the latest by date and time wins.
                    sql =
                        "select top 1  nrswounds.NrsNursingCaresID  " &
                        "from nrswounds left join nrsnursingcares on nrswounds.nrsnursingcaresid = nrsnursingcares.nrsnursingcaresid  " &
                        "WHERE nrsnursingcares.OrgID = " & ICLADO.SQLStr(currentEntry.Infant.OrgID) & " AND " &
                         "nrsnursingcares.PatientID = " & ICLADO.SQLInt(currentEntry.Infant.PatientID) & " AND " &
                         "nrsnursingcares.Revised = " & ICLADO.SQLBool(False) &
                         NDDateTime.SQLTimeframe("DataDate", "DataTime", startDate, endDate.AddMinutes(-1)) & " ORDER BY nrsnursingcares.datadate desc, NrsNursingCares.datatime desc"

                    tempNursingCareID = ICLADO.ExecScalar(sql)
                    ' The integer is used as a Boolean here, so any nonzero ID counts as found and
                    ' 0 skips the copy.
                    If tempNursingCareID Then
                        mdlOldNursingCare = mdlFlowsheetNursingCares.GetEntry(currentEntry.Infant, "NrsNursingCaresID = " & tempNursingCareID, currentEntry.GridDef)
                        mstOldWounds = New mstFlowsheetWounds(mdlOldNursingCare, currentEntry.GridDef.ChildGridDef, True)
                        If mstOldWounds.Count > 0 Then
                            If MsgBox("Do you want to copy the wound entries from yesterday's Nursing Care?  " &
                                      "If you say yes, you will be shown each entry one at a time and allowed to save them as is, " &
                                      "edit them, or skip them.  If you say no, no wound cares will be copied.",
                                     vbYesNo, "Copy Wounds") = MsgBoxResult.Yes Then
                                PerformWoundCopy(mstOldWounds, currentEntry)
                            End If
                        End If
                    End If
                End If

            Else
                '  need to use find nursingCareid, else use the next to last record or previous record not revised...
                If currentEntry.copyFromNursingCareID = 0 AndAlso mst.DataView.Count > 1 Then
                    ' With no copy source set, the latest non-revised row before the last one is used.
                    For i As Integer = mst.DataView.Count - 2 To 0 Step -1
                        mdlOldNursingCare = DirectCast(mst(i), mdlFlowsheetNursingCares)
                        If Not mdlOldNursingCare.FieldBool("Revised") Then
                            TemplateFound = True
                            Exit For
                        End If
                    Next
                Else
                    ' With an explicit copy source, the search starts at the last row, so the last
                    ' row itself can match. A row qualifies only if it is not revised and its
                    ' NrsNursingCaresID equals copyFromNursingCareID.
                    If mst.DataView.Count > 1 Then
                        For i As Integer = mst.DataView.Count - 1 To 0 Step -1
                            mdlOldNursingCare = DirectCast(mst(i), mdlFlowsheetNursingCares)
                            If Not mdlOldNursingCare.FieldBool("Revised") AndAlso mdlOldNursingCare.FieldInt("NrsNursingCaresID") = currentEntry.copyFromNursingCareID Then
                                TemplateFound = True
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' When no row matches, mdlOldNursingCare may still hold the last row examined, so
                ' TemplateFound alone decides whether to copy.
                If TemplateFound Then
                    mstOldWounds = New mstFlowsheetWounds(mdlOldNursingCare, currentEntry.GridDef.ChildGridDef, True)
                    If mstOldWounds.Count > 0 Then
                        If MsgBox("Do you want to copy the wound entries from the prior Nursing Care?  " &
                                  "If you say yes, you will be shown each entry one at a time and allowed to save them as is, " &
                                  "edit them, or skip them.  If you say no, no wound cares will be copied.",
                                 vbYesNo, "Copy Wounds") = MsgBoxResult.Yes Then
                            PerformWoundCopy(mstOldWounds, currentEntry)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each non-revised source wound is copied into a new child entry of currentEntry, without its
    ''' two ID fields or its long comments, and shown in frmWoundCopy. OK commits the entry; any
    ''' other result deletes it. Cancelling one wound does not stop the rest.
    ''' </summary>
    Private Sub PerformWoundCopy(ByVal mstOldWounds As mstFlowsheetWounds, ByVal currentEntry As mdlFlowsheetNursingCares)
        Dim mstNewWounds As New mstFlowsheetWounds(currentEntry, currentEntry.GridDef.ChildGridDef, False)

        For Each mdlOldWounds As mdlFlowsheetWounds In mstOldWounds
            If Not mdlOldWounds.FieldBool("Revised") Then
                Dim excl() As String = {"NrsNursingCaresID", "NrsWoundsID"}
                Dim mdlNewWounds As mdlFlowsheetWounds = DirectCast(mstNewWounds.NewEntry, mdlFlowsheetWounds)
                mdlOldWounds.CopyTo(mdlNewWounds, excl)
                mdlNewWounds.FieldStr("LongComments") = ""
                Using f As frmWoundCopy = New frmWoundCopy(currentEntry.GridDef.ChildGridDef, mdlNewWounds, currentEntry)
                    If f.ShowDialog = DialogResult.OK Then
                        ' The copy is reset to revision 0, a null EntityID and not revised, so it
                        ' does not inherit the source's revision state. NrsNursingCaresID was left
                        ' out of the copy, so it is set here to tie the wound to the current
                        ' entry.
                        mdlNewWounds.FieldInt("Revision") = 0
                        mdlNewWounds("EntityID") = DBNull.Value
                        mdlNewWounds.FieldBool("Revised") = False
                        mdlNewWounds.FieldInt("NrsNursingCaresID") = currentEntry.FieldInt("NrsNursingCaresID")
                        mdlNewWounds.Commit()
                    Else
                        mdlNewWounds.Delete()
                    End If
                End Using
            End If
        Next

    End Sub

End Module
End Namespace
