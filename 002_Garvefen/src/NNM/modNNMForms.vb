' Shared helpers for NNM forms: mode and entry-flow enums, message constants, combo box filling,
' form titles, form placement and label styling. The combo box overloads build a query for active
' rows and load it through the six-argument FillComboBoxSQL. That method passes the table to the
' DataTable overload of FillComboBox, which can insert a blank first item and then binds the
' control.
Namespace NNM
Public Module modNNMForms

    Public Enum FormModeEnum
        DisplayMode = &H0
        NewEntryMode = &H1
        EditEntryMode = &H2
    End Enum

    Public Enum EntryFlowEnum
        NotSet = &H0
        PreviousForm = &H1
        NextForm = &H2
        CancelFlow = &H3
    End Enum

    Public Const BREAKGLASS_FORMCAPTION As String = " - BreakGlass Privileges Initiated"
    Public Const SAVED_CANCELED_PROMPT As String = "Save Canceled."

    ''' <summary>
    ''' Only shows a message and does nothing else to the form or to its closing.
    ''' </summary>
    Public Sub ProcessXButton()
        modMsgBox.MsgBox("Please use the 'Close' or 'Cancel and Close' button to leave this screen.", vbOKOnly, "Status Message")
    End Sub

    Public Sub FillComboBox(ByVal Ctl As ISOComboBox, ByVal FillTable As String, ByVal DisplayMember As String, ByVal ValueMember As String)
        Dim SQL As String
        ' Column names are bracketed, and FillTable is used as given. Only active rows are
        ' selected, sorted by display text, and FillComboBoxSQL adds the blank first item.
        SQL = "SELECT [" & DisplayMember & "], [" & ValueMember & "] FROM " & FillTable & " WHERE Active = 1 Order By [" & DisplayMember & "]"
        FillComboBoxSQL(Ctl, SQL, DisplayMember, ValueMember)
    End Sub


    Public Sub FillComboBox(ByVal Ctl As ISOComboBox, ByVal FillTable As String, ByVal DisplayMember As String, ByVal ValueMember As String, ByVal AddNull As Boolean)
        Dim SQL As String
        SQL = "SELECT [" & DisplayMember & "], [" & ValueMember & "] FROM " & FillTable & " WHERE Active = 1 Order By [" & DisplayMember & "]"
        FillComboBoxSQL(Ctl, ICLADO.GetConnection(), SQL, DisplayMember, ValueMember, AddNull)
    End Sub

    ''' <summary>
    ''' Keeps one stored value listed even if it is inactive. A String becomes a literal through
    ''' GenericADO.SQLStr, any other value goes through GenericADO.SQLInt, and Nothing adds no OR
    ''' clause. Names here are not bracketed.
    ''' </summary>
    Public Sub FillComboBox(ByVal Ctl As ISOComboBox, ByVal FillTable As String, ByVal DisplayMember As String, ByVal ValueMember As String, ByVal IncludedNotActiveValue As Object)
        Dim SQL As System.Text.StringBuilder
        SQL = New System.Text.StringBuilder("SELECT " & ValueMember & ", " & DisplayMember & " FROM " & FillTable & " WHERE Active = 1 ")
        If Not IncludedNotActiveValue Is Nothing Then
            If TypeOf IncludedNotActiveValue Is String Then
                SQL.Append("OR " & ValueMember & " = " & GenericADO.SQLStr(IncludedNotActiveValue))
            Else
                SQL.Append(" OR " & ValueMember & " = " & GenericADO.SQLInt(IncludedNotActiveValue))
            End If
        End If
        SQL.Append(" ORDER  BY " & DisplayMember)
        FillComboBoxSQL(Ctl, SQL.ToString(), DisplayMember, ValueMember)
    End Sub

    ''' <summary>
    ''' Always adds the blank first item.
    ''' </summary>
    Public Sub FillComboBoxSQL(ByVal Ctl As ISOComboBox, ByVal Cn As System.Data.IDbConnection, ByVal SQL As String, ByVal DisplayMember As String, ByVal ValueMember As String)
        FillComboBoxSQL(Ctl, Cn, SQL, DisplayMember, ValueMember, True)
    End Sub

    Public Sub FillComboBoxSQL(ByVal Ctl As ISOComboBox, ByVal SQL As String, ByVal DisplayMember As String, ByVal ValueMember As String)
        FillComboBoxSQL(Ctl, ICLADO.GetConnection(), SQL, DisplayMember, ValueMember, True)
    End Sub
    ''' <summary>
    ''' A blank entry with a DBNull code is inserted at position 0 as the first choice.
    ''' existingInternalValue is passed unchanged to GetFlowsheetCodes.
    ''' </summary>
    Public Sub FillComboBoxFlowsheetCodes(ctl As ISOComboBox, CodeType As String, Optional existingInternalValue As String = "")
        Dim approvedFlowsheetCodes = Garvefen.Flowsheet.NursingFlowsheetCodes.GetFlowsheetCodes(CodeType, True, existingInternalValue).ToTable()
        Dim addRow = approvedFlowsheetCodes.NewRow()
        addRow("CodeDescription") = ""
        addRow("NursingFlowSheetCodeID") = DBNull.Value
        approvedFlowsheetCodes.Rows.InsertAt(addRow, 0)
        ctl.ItemsValueMember = "NursingFlowSheetCodeID"
        ctl.ItemsDataSource = approvedFlowsheetCodes
        ctl.ItemsDisplayMember = "CodeDescription"
    End Sub
    Public Sub FillComboBoxSQL(ByVal Ctl As ISOComboBox, ByVal Cn As System.Data.IDbConnection, ByVal SQL As String, ByVal DisplayMember As String, ByVal ValueMember As String, ByVal AddNull As Boolean)

        Dim Dt As System.Data.DataTable
        Dt = Nothing

        GenericADO.CreateAndFillDt(Cn, SQL, Dt)

        FillComboBox(Ctl, Dt, DisplayMember, ValueMember, AddNull)

    End Sub

    Public Sub FillComboBox(ByVal Ctl As ISOComboBox, ByVal Dt As System.Data.DataTable, ByVal DisplayMember As String, ByVal ValueMember As String, ByVal AddNull As Boolean)

        If AddNull Then
            ' Sets the table's non-public SuspendEnforceConstraints flag, so the blank row with a
            ' DBNull value can be inserted even if the loaded table holds a constraint on that
            ' column.
            GetType(System.Data.DataTable).GetProperty("SuspendEnforceConstraints", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(Dt, True, Nothing)
            Dim Row As System.Data.DataRow = Dt.NewRow()
            Row(DisplayMember) = ""
            Row(ValueMember) = DBNull.Value
            Dt.Rows.InsertAt(Row, 0)
        End If

        Ctl.ItemsValueMember = ValueMember
        ' Binds to the table's DefaultView, so the items keep table order with the blank item
        ' first.
        Ctl.ItemsDataSource = Dt.DefaultView
        Ctl.ItemsDisplayMember = DisplayMember

    End Sub

    Public Sub SetNNMFormTitle(ByVal frm As Form)
        ' The short overloads chain down: first no infant, then the current user's MedicalStaffID.
        SetNNMFormTitle(frm, Nothing)
    End Sub

    Public Sub SetNNMFormTitle(ByVal frm As Form, Infant As IInfant)
        SetNNMFormTitle(frm, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
    End Sub

    ''' <summary>
    ''' Appends to the current caption. Example: "Vitals" with infant name N and user 123 becomes
    ''' "Vitals  -  N  -  LOGGED IN USERID: 123". An empty or Nothing FullName adds no name part,
    ''' and calling it twice appends the parts twice.
    ''' </summary>
    Public Sub SetNNMFormTitle(ByVal frm As Form, ByVal UserID As String, Infant As IInfant)

        If Infant IsNot Nothing Then
            If Infant.FullName IsNot Nothing AndAlso Infant.FullName.Length > 0 Then
                frm.Text &= "  -  " & Infant.FullName
            End If
        End If
        frm.Text &= "  -  LOGGED IN USERID: " & UserID

    End Sub

    Public Sub CenterToCurrentScreen(ByVal frm As Form)

        Dim OutLoc As Point
        OutLoc = New Point()
        ' Screen.FromControl picks the screen that shows the largest part of the form.
        Dim ScreenRect As Rectangle = Screen.FromControl(frm).WorkingArea
        ' Using rect.width and rect.height truncates decimal role. 
        ' If you have odd math you lose 0.5 of a decimal point and you end
        ' with less than a pixel off so, to avoid this we use double. 
        OutLoc.X = Math.Max(ScreenRect.X, (ScreenRect.X + (CDbl(ScreenRect.Width) - CDbl(frm.Width)) / 2))
        ' Example: working area X 0, width 1920 and a form 801 wide gives 559.5, which becomes 560
        ' when assigned to Point.X because VB rounds halves to even. A form 2000 wide gives -40,
        ' which Math.Max raises to 0 so the left edge stays on screen. Y works the same way.
        OutLoc.Y = Math.Max(ScreenRect.Y, (ScreenRect.Y + (CDbl(ScreenRect.Height) - CDbl(frm.Height)) / 2))
        frm.Location = OutLoc

    End Sub

    Friend Sub FormatStandardLabel(lbl As ISOLabel)
        'common formatting for labels on edit screen, to be called during DataLink
        lbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        ' The label fills its cell, with its text aligned right and 15 pixels of left padding.
        lbl.Dock = DockStyle.Fill
        lbl.Padding = New Padding(15, 0, 0, 0)
        lbl.AutoSize = True
        lbl.TextAlign = ContentAlignment.MiddleRight
        lbl.BackColor = Color.Transparent
        lbl.ForeColor = Color.Black
    End Sub

End Module
End Namespace
