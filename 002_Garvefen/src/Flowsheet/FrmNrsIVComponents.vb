' Edits the IV component fields of one nursing flowsheet IV entry and links medications ordered
' for the infant to it. The constructor registers control strategies that tie entry field names to
' controls on a control manager bound to the entry. Load fills the medication grid and, unless the
' entry is new and uncommitted, locks every input so the screen is read-only. Quick entry copies a
' stored IV template into the controls, and the lipid combo writes calorie and concentration
' values straight into the entry. Save and close gathers the screen values, validates them, stores
' the ticked medication IDs as one comma-separated field and returns OK.
Imports Garvefen.NNM
Imports Garvefen.ICL
Imports Garvefen.NNM.NNMString
Imports Garvefen.NNM.NNMMisc
Imports Garvefen.NNM.NNMMisc.XMLDownload

Namespace Flowsheet
Partial Public Class FrmNrsIVComponents
    Inherits frmNNMPtBase

#Region "Private Member Variables"
    ''' <summary>
    ''' Holds every control strategy registered in the constructor; QuickEntry_Fill finds them again
    ''' by column name, and Load and save go through it to disable or read the controls.
    ''' </summary>
    Private Property ctlManager As NNMCtlManager
    ''' <summary>
    ''' Shared by every handler; ivComponentText and save cast it to mdlFlowsheetIVs, so an entry of
    ''' another type fails there with an InvalidCastException.
    ''' </summary>
    Private Property currentEntry As mdlFlowsheet
    ''' <summary>
    ''' Rebuilt by each Fill_GrdMeds call with an extra Boolean Select column; Save_IVMeds reads the
    ''' ticks from it.
    ''' </summary>
    Private Property dtMeds As DataTable
    ''' <summary>
    ''' Stays False until Load finishes, so lipid combo changes raised while controls are bound and
    ''' filled do not overwrite the entry.
    ''' </summary>
    Private Property FormLoaded As Boolean = False
    ''' <summary>
    ''' Left empty when no quick-entry lipid is configured; the quick-lipid button is then hidden
    ''' and its click handler does nothing.
    ''' </summary>
    Private Property QuickEntryLipidID As String = ""
#End Region

#Region "Accesors"
    ''' <summary>
    ''' Gives an empty string when there is no entry, so callers can read it without a null check.
    ''' </summary>
    Public ReadOnly Property ivComponentText As String
        Get
            If Not currentEntry Is Nothing Then
                Return CType(currentEntry, Flowsheet.mdlFlowsheetIVs).FormatComponentText
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike ivComponentText this does not check for a missing entry; Load, Fill_GrdMeds and the
    ''' lipid handler all decide read-only versus edit from it.
    ''' </summary>
    Public ReadOnly Property IsInNewMode As Boolean
        Get
            Return currentEntry.IsNewAndUncommited
        End Get
    End Property

    ''' <summary>
    ''' Only a new entry whose DataTime is earlier than the configured flowsheet start time gets the
    ''' extra day; for example, with the start at 08:00 and an entry at 06:00, orders up to one day
    ''' after DataDateTime are included.
    ''' </summary>
    Public ReadOnly Property SearchDateTimeForMedications As DateTime
        Get
            'This is set up so that nursery flowsheet entries that differ from the normal nursery flowsheet are taken into consideration.  For instance, the nursery flowsheet normally starts at 8am, but it might be the case that the personalized setting
            'for flowsheet entry might be 6 PM - 6 PM or some other times.  
            If CDate(NNMConfig.NNMConfigItem("FlowSheetStartTime")) > currentEntry.FieldDate("DataTime") And currentEntry.IsNewAndUncommited Then
                Return currentEntry.FieldDate("DataDateTime").AddDays(1) 'this allows for the adding of any medications since the ending time (at 8am) of the previous nursery flowsheet.
            Else
                Return currentEntry.FieldDate("DataDateTime") 'this is for when the Nursing Flowsheet entry starts at times other than 12am, then this enables medications that would be entered on the proceeding day to show up (because our medication window starts (in RX info) at 12am of a given day.
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The base form receives Nothing as its second argument; the entry is given to the control
    ''' manager and kept in the field below.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal currentEntry As mdlFlowsheet)
        MyBase.New(infant, Nothing)
        InitializeComponent()

        ' Every strategy must be added before Entity is set below, so the manager knows all the
        ' fields it binds.
        Me.ctlManager = New NNMCtlManager(Me)

        With Me.ctlManager
            .AddCtlStrategy(New CtlStrategyNumericTextBox("SolutionDextrosePct", Me.txtDextrose))
            .AddCtlStrategy(New CtlStrategyComboBox("NormalSaline", Me.cmbNorSaline))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("NaCL", Me.txtNaCL))
            .AddCtlStrategy(New CtlStrategyComboBox("NaCLUnit", Me.cmbNaCL, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("KCL", Me.TxtKCL))
            .AddCtlStrategy(New CtlStrategyComboBox("KCLUnit", Me.CmbKCL, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("Heparin", Me.txtLHeparin))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("CalciumGluconate", Me.TxtCaGluc))
            .AddCtlStrategy(New CtlStrategyComboBox("CalciumGluconateUnit", Me.CmbCaGluc, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("KAcetate", Me.TxtKAcetate))
            .AddCtlStrategy(New CtlStrategyComboBox("KAcetateUnit", Me.CmbKAcetate, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("NaAcetate", Me.TxtNaAcetate))
            .AddCtlStrategy(New CtlStrategyComboBox("NaAcetateUnit", Me.CmbNaAcetate, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("MedicationConcentration", Me.TxtMedConc))
            .AddCtlStrategy(New CtlStrategyComboBox("MedicationConcentrationUOM", Me.CmbMedConc, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))

            .AddCtlStrategy(New CtlStrategyNumericTextBox("HyperalBagVolume", Me.TxtBagVol))
            .AddCtlStrategy(New CtlStrategyTextBox("HyperalBagNumber", Me.TxtBagNum))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("HyperalDextrosePct", Me.TxtDexHyp))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("HyperalProteinGrams", Me.TxtProtein))
            .AddCtlStrategy(New CtlStrategyCheckBox("EarlyHyperal", Me.chkEarlyHyp))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("HyperalHeparin", Me.TxtHepHyp))

            ' The lipid combo stores LipidsID; cmbLipids_ValueChanged derives the other lipid
            ' fields from its value.
            .AddCtlStrategy(New CtlStrategyComboBox("LipidsID", Me.cmbLipids, "Lipids", "Description", "LipidsID"))

            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("BloodProduct", Me.CmbBlood))
            .AddCtlStrategy(New CtlStrategyTextBox("BloodUnitNumber", Me.TxtUnitNum))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("Albumin", Me.TxtAlbumin))

            .AddCtlStrategy(New CtlStrategyCheckBox("RingersSolution", Me.ChkLactRing))

            .Entity = currentEntry
        End With

        Me.currentEntry = currentEntry

        ' When no quick-entry lipid row exists, QuickEntryLipidID stays empty and the button is
        ' hidden instead of being shown in a state where it could do nothing.
        Dim rowQuickEntryLipid As DataRowView = NursingFlowsheetCodes.GetQuickEntryLipid()
        If Not rowQuickEntryLipid Is Nothing Then
            Me.QuickEntryLipidID = DbStr(rowQuickEntryLipid("LipidsID"))
        Else
            CmdQuickLipids.Visible = False
        End If

    End Sub

    Private Sub FrmNrsIVComponents_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The window title joins the infant's last name, the user-assigned IV ID, the ISO start
        ' date and time, and the logged-in staff ID.
        Me.Text = "IV Components for " & Infant.LastName & _
                  " -  IV ID: " & Me.currentEntry.FieldStr("IVIDUserAssigned") & _
                  " Started at: " & Me.currentEntry.FieldDateTime("StartDate", "StartTime").ToStrISODateTimeFmt & _
                  " - LOGGED IN USERID: " & CurrentUser.MedicalStaffID

        ' The grid is filled before the mode check so a read-only entry still shows its linked
        ' medications.
        Fill_GrdMeds()
        If Not IsInNewMode Then
            Me.ctlManager.DisableInputs()
            Me.CmdSaveandClose.Enabled = False
            Me.CmdQuickEntry.Enabled = False
            Me.CmdQuickLipids.Enabled = False
            Me.grdMeds.AllowUpdate = False
            GbSelectMed.Text = "IV Medications"
        End If
        ' Set last so lipid value changes during loading are ignored by the change handler.
        FormLoaded = True
    End Sub

    ''' <summary>
    ''' A new entry lists the infant's active-admission orders that had not ended before DataDate
    ''' and were ordered by SearchDateTimeForMedications; an existing entry lists only the
    ''' medications already tied to its NrsIVsID.
    ''' </summary>
    Private Sub Fill_GrdMeds()

        Dim sql As New Text.StringBuilder

        If IsInNewMode Then
            ' The MedicationDisplayType setting, compared in lower case, picks the brand or the
            ' generic name as MedicineName.
            If NNMConfig.NNMConfigItem("MedicationDisplayType").ToLower = "brand" Then
                sql.AppendLine(" SELECT MedName AS MedicineName, ")
            Else
                sql.AppendLine(" SELECT GenericName AS MedicineName, ")
            End If
            sql.AppendLine("        OrderDetails, ")
            sql.AppendLine("        MedicationGivenID ")
            sql.AppendLine(" FROM   ListInfantMedicationsOrdered ")
            sql.AppendLine(" WHERE  OrgID = " & SQLStr(CurrentUser.OrgID))
            sql.AppendLine("        AND PatientID = " & Infant.PatientID)
            sql.AppendLine("        AND AdmitID = " & Infant.ActiveAdmission.AdmitID)
            sql.AppendLine("        AND ( DateEnded IS NULL ")
            sql.AppendLine("               OR DateEnded >= " & SQLDate(Me.currentEntry.FieldDate("DataDate"), True) & ")")
            sql.AppendLine("        AND OrderedDate + OrderedTime <= " & SQLDateTime(SearchDateTimeForMedications, True))
            sql.AppendLine(" ORDER  BY OrderedDate DESC, ")
            sql.AppendLine("           MedicineName ASC  ")

        Else
            If NNMConfig.NNMConfigItem("MedicationDisplayType").ToLower = "brand" Then
                sql.AppendLine(" SELECT BrandName AS MedicineName, ")
            Else
                sql.AppendLine(" SELECT GenericName AS MedicineName, ")
            End If
            sql.AppendLine("        OrderDetails, ")
            sql.AppendLine("        MedicationGivenID ")
            sql.AppendLine(" FROM   ListNrsIVMedications ")
            sql.AppendLine(" WHERE  OrgID = " & SQLStr(CurrentUser.OrgID))
            sql.AppendLine("        AND NrsIVsID = " & currentEntry.FieldInt("NrsIVsID"))
            sql.AppendLine(" ORDER  BY OrderedDate DESC, ")
            sql.AppendLine("           MedicineName ASC  ")

        End If


        CreateAndFillDt(sql.ToString, Me.dtMeds, Nothing)

        ' Every row gets False first, so DbBool reads in Save_IVMeds never meet an empty cell.
        Me.dtMeds.Columns.Add("Select", GetType(Boolean))

        Dim dr As DataRow
        For Each dr In dtMeds.Rows
            dr("Select") = False
        Next

        ' Stored IDs are split on commas and trimmed, so "12, 40" ticks the rows for 12 and 40;
        ' IDs not in the current list are skipped.
        If Not String.IsNullOrWhiteSpace(Me.currentEntry.FieldStr("MedicationGivenIDs")) Then

            Const cSplit As Char = ","

            Dim medicationGivenIDs() As String = currentEntry.FieldStr("MedicationGivenIDs").Split(cSplit)

            For Each s As String In medicationGivenIDs

                Dim selectedMeds() As DataRow = dtMeds.Select("MedicationGivenID = " & SQLStr(Trim(s)))

                For Each selectedMed As DataRow In selectedMeds
                    selectedMed("Select") = True
                Next

            Next

        End If

        Me.grdMeds.SetDataBinding(Me.dtMeds, "", True)

    End Sub

    ''' <summary>
    ''' Collects the IDs of ticked rows joined with ", " through CCM, the same form that
    ''' Fill_GrdMeds splits and trims when reloading.
    ''' </summary>
    Private Sub Save_IVMeds()

        Dim strMedicationGivenIDs As String = ""

        For Each row As DataRow In Me.dtMeds.Rows
            If DbBool(row("Select")) = True Then
                strMedicationGivenIDs = CCM(DbStr(row("MedicationGivenID")), strMedicationGivenIDs, ", ")
            End If
        Next

        ' With nothing ticked the field is set to Nothing instead of an empty string.
        If Not String.IsNullOrWhiteSpace(strMedicationGivenIDs) Then
            currentEntry.FieldStr("MedicationGivenIDs") = strMedicationGivenIDs
        Else
            currentEntry("MedicationGivenIDs") = Nothing
        End If

    End Sub


    ''' <summary>
    ''' After the order screen closes the grid is rebuilt so new orders appear; ticks come again
    ''' from the entry's stored IDs, so ticks made since the last save are not kept.
    ''' </summary>
    Private Sub CmdOrdMed_Click(sender As Object, e As EventArgs) Handles CmdOrdMed.Click

        Using frmRx As New frmNNMInfantMedications(Me.Infant, SQLServerDateTime())
            frmRx.ShowDialog()
        End Using

        Fill_GrdMeds()

    End Sub

    ''' <summary>
    ''' Only fills the combo; the lipid change handler then sets the calories and concentration.
    ''' </summary>
    Private Sub CmdQuickLipids_Click(sender As Object, e As EventArgs) Handles CmdQuickLipids.Click

        If Me.QuickEntryLipidID <> "" Then
            cmbLipids.Value = Me.QuickEntryLipidID
        End If

    End Sub

    ''' <summary>
    ''' Lists only IVSolutions templates; an empty list ends with a message, and a chosen value must
    ''' be numeric and above zero before any fields are filled.
    ''' </summary>
    Private Sub CmdQuickEntry_Click(sender As Object, e As EventArgs) Handles CmdQuickEntry.Click

        Const sqlTemplates = "SELECT TemplateName, IVDetailTemplateID FROM IVDetailsTemplate WHERE TemplateType = 'IVSolutions' ORDER BY TemplateName ASC"
        Const msg = "Select a template for patient data entry:"

        Dim dt As DataTable = Nothing

        CreateAndFillDt(sqlTemplates, dt, Nothing)

        If dt.Rows.Count = 0 Then
            MsgBox("There are no IV Templates that exist within the database.  Templates can be created through the IV Solutions Template Setup Screen.", , "Error Message")
            Exit Sub
        Else
            Using frm As New frmMultiSelect("Select Template", msg, dt, "TemplateName", "IVDetailTemplateID", True, Nothing)
            If frm.ShowDialog() = DialogResult.OK Then
                If IsNumeric(frm.Value) AndAlso DbInt(frm.Value) > 0 Then
                    QuickEntry_Fill(DbInt(frm.Value))
                End If
            End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Writes only to the controls, never to the entry; the values reach the entry when Save and
    ''' Close gathers the screen values.
    ''' </summary>
    Private Sub QuickEntry_Fill(IVDetailTemplateID As Integer)

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        CreateAndFillDt("select * from IVDetailsTemplate WHERE IVDetailTemplateID = " & IVDetailTemplateID, dt, Nothing)

        If dt.Rows.Count = 0 Then
            MsgBox("Unable to find IVDetailsTemplate with the IVDetailTemplateID of " & IVDetailTemplateID & ".  This could be because another user recently removed the template from the database.", , "Error Message")
            Exit Sub
        Else
            dr = dt.Rows(0)
        End If

        ' Template columns match strategies by field name; the key, name, type and audit columns
        ' are skipped, and columns without a strategy are ignored.
        For Each col As DataColumn In dt.Columns
            Dim clmName As String = col.ColumnName.ToLower
            Select Case clmName
                Case "ivdetailtemplateid", "templatename", "templatetype", "updatedby", "updatedon"
                Case Else
                    Dim strat As ICtlStrategy
                    strat = ctlManager.FindStrategy(col.ColumnName)
                    If Not strat Is Nothing Then
                        ' Only the numeric text box, text box and combo box strategies are filled;
                        ' a strategy of any other type keeps its current value.
                        If TypeOf strat Is CtlStrategyNumericTextBox Then
                            CType(strat, CtlStrategyNumericTextBox).Ctl.Value = dr(col)
                        ElseIf TypeOf strat Is CtlStrategyTextBox Then
                            CType(strat, CtlStrategyTextBox).Ctl.Value = dr(col)
                        ElseIf TypeOf strat Is CtlStrategyComboBox Then
                            CType(strat, CtlStrategyComboBox).Ctl.Value = dr(col)
                        End If
                    End If
            End Select
        Next

    End Sub


    ''' <summary>
    ''' Steps run in a fixed order: gather the screen values, validate, store the medication links,
    ''' then close with OK.
    ''' </summary>
    Private Sub CmdSaveandClose_Click(sender As Object, e As EventArgs) Handles CmdSaveandClose.Click

        ctlManager.GetScreenValues()

        Dim msg As String = ""

        ' A failed check shows the message and keeps the dialog open, and the medication links are
        ' not written.
        If Not CType(currentEntry, mdlFlowsheetIVs).ValidateComponentsScreen(msg) Then
            MsgBox(msg, , "Error")
            Exit Sub
        End If

        Save_IVMeds()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    ''' <summary>
    ''' Closes without gathering values or storing medication links, though lipid values already
    ''' written by the lipid handler stay on the entry.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        ShowNNMHelp(Me, "IV_Components_Screen.htm")
    End Sub

    ''' <summary>
    ''' Works only after loading and in new mode; clearing the combo nulls all three lipid fields,
    ''' and a chosen lipid copies its calories per ml and concentration into the entry at once,
    ''' while LipidsID itself comes from the control manager.
    ''' </summary>
    Private Sub cmbLipids_ValueChanged(sender As Object, e As EventArgs) Handles cmbLipids.ValueChanged
        If FormLoaded AndAlso Me.IsInNewMode Then
            If cmbLipids.ValueIsDbNull Then
                currentEntry("LipidsCaloriesPerMl") = DBNull.Value
                currentEntry("LipidsID") = DBNull.Value
                currentEntry("LipidsConcentrationPercentage") = DBNull.Value
            Else
                Dim row As DataRowView = NursingFlowsheetCodes.GetLipid(cmbLipids.Value.ToString)
                currentEntry("LipidsCaloriesPerMl") = DbDec(row("CaloriesPerMl"))
                currentEntry("LipidsConcentrationPercentage") = DbDec(row("ConcentrationPercentage"))
            End If
        End If
    End Sub

End Class
End Namespace
