Imports Garvefen.Flowsheet

Namespace NNM.QuickAdmit
''' <summary>
''' Quick Admission: one row per field chosen in the Quick Admit set-up (QuickAdmitConfig), built from its
''' FieldDefinitions entry. A field with a complex entry builds its own editor (ISOEDCEdit, ISOGestationAge ...);
''' any other field gets a list, number, date, time, check box or text box by its list and column description.
''' Save reads the screen into the QuickAdmitData entity and runs FormLogic's checks, then its commit of the infant
''' and admission; a refused check leaves the screen open.
''' </summary>
Public Class frmNNMQuickAdmit
    Inherits frmNNMBase

    ''' <summary>The infant and admission a successful save made.</summary>
    Public Class NewAdmissionID
        Public Property InfantID As Integer
        Public Property AdmitID As Integer
        Public Property AdmitDate As Date
        Public Property AdmitTime As Date
    End Class

    Friend ReadOnly pnlFields As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2}
    Friend ReadOnly cmdSave As New Button With {.Text = "Save"}
    Friend ReadOnly cmdCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Private ReadOnly _entity As QuickAdmitData
    Private ReadOnly _ctlManager As NNMCtlManager
    Private ReadOnly _logic As FormLogic

    Public Property NewAdmitData As NewAdmissionID

    ''' <summary>Opens on the given data (an ADT message's), or on a new infant and admission when Nothing.</summary>
    Public Sub New(ByVal data As QuickAdmitData)
        MyBase.New("frmQuickAdmit")
        Text = "Quick Admission"
        Size = New Size(640, Math.Min(600, Screen.PrimaryScreen.WorkingArea.Height))
        StartPosition = FormStartPosition.CenterParent
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdSave})
        pnlFields.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 200))
        pnlFields.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        ' The rows take their fields' heights; the panel around them scrolls, and the window fits the screen.
        Dim scroller As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        scroller.Controls.Add(pnlFields)
        Controls.Add(scroller)
        Controls.Add(buttons)
        CancelButton = cmdCancel
        AddHandler cmdSave.Click, Sub() If Save() Then Close()

        _entity = If(data, New QuickAdmitData())
        _ctlManager = New NNMCtlManager(Me)
        Dim envs As New List(Of ComplexEnvData)
        For Each fieldName As String In QuickAdmitConfig.SelectedFieldsAsArray
            Dim fd As FieldDef = Nothing
            If fieldName.Trim = "" OrElse Not FieldDefinitionsHas(fieldName.Trim, fd) OrElse fd.IsDisallowed Then Continue For
            ' A new infant's fields start at their defaults, as the ADT path sets them for the form.
            If data Is Nothing AndAlso fd.DefaultValueForCtl IsNot Nothing Then _entity.Field(fd.TableColumnName) = fd.DefaultValueForCtl
            Dim target As New FlowLayoutPanel With {.Width = 400, .Height = 28, .AutoSize = True, .Margin = New Padding(0)}
            pnlFields.Controls.Add(New Label With {.Text = fd.Description, .AutoSize = True, .Anchor = AnchorStyles.Left})
            pnlFields.Controls.Add(target)
            If fd.ComplexDataEntry IsNot Nothing Then
                Dim env As New ComplexEnvData(target, _ctlManager)
                fd.ComplexDataEntry.CreateCtlStrategy(env)
                envs.Add(env)
            Else
                AddSimpleField(fd, target)
            End If
        Next
        _ctlManager.Entity = _entity
        For Each env As ComplexEnvData In envs
            env.RaiseAfterBuildEvents()
        Next
        _logic = New FormLogic(_ctlManager)
    End Sub

    Private Shared Function FieldDefinitionsHas(ByVal fieldName As String, ByRef fd As FieldDef) As Boolean
        For Each f As FieldDef In FieldDefinitions.Items
            If String.Equals(f.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then
                fd = f
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>A field bound straight to its column: the editor its list or column type calls for.</summary>
    Private Sub AddSimpleField(ByVal fd As FieldDef, ByVal target As Control)
        Dim type As modFlowsheetEnums.GridColumnType = modFlowsheetEnums.GridColumnType.Text
        If fd.ColumnDescription IsNot Nothing Then type = fd.ColumnDescription.Type
        If fd.ListDt IsNot Nothing Then
            Dim cmb As New ISOComboBox With {.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList}
            target.Controls.Add(cmb)
            _ctlManager.AddCtlStrategy(New CtlStrategyComboBox_QuickAdmit(fd, cmb))
        ElseIf type = modFlowsheetEnums.GridColumnType.Number Then
            Dim num As New ISONumericTextBox
            target.Controls.Add(num)
            _ctlManager.AddCtlStrategy(New CtlStrategyNumber_QuickAdmit(fd, num))
        ElseIf type = modFlowsheetEnums.GridColumnType.Date Then
            Dim dt As New ISODateEdit
            target.Controls.Add(dt)
            _ctlManager.AddCtlStrategy(New CtlStrategyDate_QuickAdmit(fd, dt))
        ElseIf type = modFlowsheetEnums.GridColumnType.Time Then
            Dim tm As New ISOTimeEdit
            ISODateTimeEdit.SetTimeFormat(tm)
            target.Controls.Add(tm)
            _ctlManager.AddCtlStrategy(New CtlStrategyTime_QuickAdmit(fd, tm))
        ElseIf type = modFlowsheetEnums.GridColumnType.Boolean Then
            Dim chk As New ISOCheckbox
            target.Controls.Add(chk)
            _ctlManager.AddCtlStrategy(New CtlStrategyCheckBox(fd.TableColumnName, chk))
        Else
            Dim txt As New ISOTextBox
            target.Controls.Add(txt)
            _ctlManager.AddCtlStrategy(New CtlStrategyTextBox_QuickAdmit(fd, txt, 400))
        End If
    End Sub

    ''' <summary>
    ''' Reads the screen and saves the infant and admission when every check passes; returns False (the check having
    ''' told the user why) when one refuses.
    ''' </summary>
    Public Function Save() As Boolean
        _ctlManager.GetScreenValues()
        _logic.SetHiddenFields()
        If Not _logic.Validate_Patient() OrElse Not _logic.Validate_Admission() Then Return False
        If Not _logic.Commit_InfantAndAdmission() Then
            DialogResult = DialogResult.Cancel
            Return True
        End If
        Dim admission As AdmissionData = _entity.InfantData.ActiveAdmission
        NewAdmitData = New NewAdmissionID With {.InfantID = _entity.InfantData.PatientID, .AdmitID = CInt(admission.AdmitID),
                                                .AdmitDate = admission.AdmitDate.GetValueOrDefault, .AdmitTime = admission.AdmitDateTime.GetValueOrDefault}
        DialogResult = DialogResult.OK
        Return True
    End Function
End Class
End Namespace
