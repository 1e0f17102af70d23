' Extends the TrueDBGrid control with four features: a sort string kept in step with its DataView
' or DataTable source, an edit switch enforced by cancelling edits, zoom scaling driven by the
' parent form's zoom control, and audited print preview. SetDataSource and the ListChanged handler
' both pass the source's sort text into SortStr, whose setter updates the column sort glyphs and
' writes the text back to the view; OnAfterSort records sorts started from the grid itself.
' ZoomFactorChanged scales widths and heights at once but only arms a flag, and the next Font
' assignment then resizes the style fonts. PrintGrid stores audit settings on the grid before
' opening the nested ISOPrintGrid preview form, which reads them back to write view, copy and
' print audit records.
Imports System.ComponentModel
Imports System.Reflection
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM

Public Class ISOGrid
    Inherits C1TrueDBGrid

    ''' <summary>
    ''' Backs AllowUpdate; when False, OnBeforeColEdit cancels every edit, while the base grid's own
    ''' AllowUpdate is forced True at creation.
    ''' </summary>
    Private _AllowUpdate As Boolean = True
    ''' <summary>
    ''' Set by ZoomFactorChanged and cleared by the Font setter, so only the first font assignment
    ''' after a zoom resizes the style fonts.
    ''' </summary>
    Private _AllowZoomFontChange As Boolean = False

#Region "Sorting"
    ''' <summary>
    ''' Last known sort text; it can be Nothing after the source is cleared, which the getter hides
    ''' by returning "" when there is no source and the setter treats as "".
    ''' </summary>
    Private _SortStr As String = ""
    ''' <summary>
    ''' The view whose ListChanged event is currently hooked, kept so SetDataSource can unhook it
    ''' before binding another source.
    ''' </summary>
    Private _ListChangedView As DataView = Nothing

    ''' <summary>
    ''' Sort String for the current TDBGRID
    ''' </summary>
    Public Property SortStr() As String
        Get
            If DataSource Is Nothing Then Return ""
            Return _SortStr
        End Get
        Set(ByVal value As String)
            ' The setter does nothing until a source is bound, and the case-insensitive comparison
            ' turns a repeated assignment of the same text into a no-op; if assigning the view's
            ' Sort below raises ListChanged, the handler's call back into this setter ends here
            ' when the view reports the same text.
            If DataSource IsNot Nothing Then
                If value Is Nothing Then value = ""
                If _SortStr Is Nothing Then _SortStr = ""
                If Not _SortStr.Equals(value, StringComparison.CurrentCultureIgnoreCase) Then
                    _SortStr = value

                    If AllowSort Then
                        ' All glyphs are cleared first so columns dropped from the new sort text
                        ' lose their arrow.
                        For Each clr As C1DataColumn In Columns
                            clr.SortDirection = SortDirEnum.None
                        Next
                        ' Example: "Name ASC, BirthDate desc" is lowercased and split into "name
                        ' asc" and " birthdate desc"; after trimming, the first word of each is
                        ' the field and the second the direction, so Name gets Ascending and
                        ' BirthDate Descending.
                        Dim sortColumns() As String = _SortStr.ToLower().Split(","c)
                        For Each sortItem As String In sortColumns
                            sortItem = sortItem.Trim()
                            Dim fieldname As String = StrAtDelimSeg(sortItem, " "c, 0)
                            Dim sortdirection As String = StrAtDelimSeg(sortItem, " "c, 1)

                            Dim Cl As C1DataColumn = Nothing

                            ' Columns are matched on DataField, ignoring case and surrounding
                            ' spaces; a sort field with no matching column gets no glyph but still
                            ' stays in the text passed to the view.
                            For Each cl2 As C1DataColumn In Columns
                                If cl2.DataField.ToLower().Trim() = fieldname.ToLower().Trim() Then
                                    Cl = cl2
                                    Exit For
                                End If
                            Next
                            If Cl IsNot Nothing Then
                                ' A direction of Nothing or "asc" means ascending; any other text
                                ' is treated as descending.
                                If sortdirection Is Nothing OrElse sortdirection.ToLower().Trim() = "asc" Then
                                    Cl.SortDirection = SortDirEnum.Ascending
                                Else
                                    Cl.SortDirection = SortDirEnum.Descending
                                End If
                            End If
                        Next
                    End If

                    ' The text is written back in its original case, so the view's row order
                    ' follows SortStr; other source types only get the glyphs.
                    If TypeOf DataSource Is DataView Then
                        DirectCast(DataSource, DataView).Sort = _SortStr
                    ElseIf TypeOf DataSource Is DataTable Then
                        DirectCast(DataSource, DataTable).DefaultView.Sort = _SortStr
                    End If
                End If
            End If
        End Set
    End Property
#End Region

#Region "Easy Access to select Column"
    Friend ReadOnly Property CurrentColumn() As C1DataColumn
        Get
            ' Col indexes the display columns of the current split, so the result is that display
            ' column's underlying data column; it is Nothing when no column is current or the
            ' split has no display columns.
            If Col >= 0 AndAlso SplitIndex >= 0 AndAlso Not Splits(SplitIndex) Is Nothing AndAlso _
            Splits(SplitIndex).DisplayColumns.Count > 0 AndAlso Not Splits(SplitIndex).DisplayColumns(Col) Is Nothing Then
                Return Splits(SplitIndex).DisplayColumns(Col).DataColumn
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Get/Set the value of the specified field for the Selected Row 
    ''' </summary>
    ''' <param name="FieldName"></param>
    Default Friend Property SelectedRowColumnValue(ByVal FieldName As String) As Object
        Get
            ' Bookmark is used as a row index into the view (the DefaultView for a DataTable), so
            ' the row is found in the view's sorted and filtered order; with no source, no current
            ' row (Bookmark below zero) or a field the table lacks, the getter returns Nothing.
            If DataSource IsNot Nothing AndAlso Bookmark >= 0 Then
                If TypeOf DataSource Is DataView Then
                    Dim dv As DataView = DirectCast(DataSource, DataView)
                    If dv.Table.Columns.Contains(FieldName) Then
                        Return dv(Bookmark).Row(FieldName)
                    End If
                ElseIf TypeOf DataSource Is DataTable Then
                    Dim dt As DataTable = DirectCast(DataSource, DataTable)
                    If dt.Columns.Contains(FieldName) Then
                        Return dt.DefaultView(Bookmark).Row(FieldName)
                    End If
                Else
                    ' Any other bound source type throws rather than guessing how to reach a row.
                    Throw New NotSupportedException("DataSource type of " & DataSource.[GetType]().ToString() & " is not support for SelectedRowColumnValue(FieldName)")
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            ' Mirrors the getter: the value goes straight into the underlying DataRow, an unknown
            ' field name is silently ignored, and unsupported source types throw.
            If DataSource IsNot Nothing AndAlso Bookmark >= 0 Then
                If TypeOf DataSource Is DataView Then
                    Dim dv As DataView = DirectCast(DataSource, DataView)
                    If dv.Table.Columns.Contains(FieldName) Then
                        dv(Bookmark).Row(FieldName) = value
                    End If
                ElseIf TypeOf DataSource Is DataTable Then
                    Dim dt As DataTable = DirectCast(DataSource, DataTable)
                    If dt.Columns.Contains(FieldName) Then
                        dt.DefaultView(Bookmark).Row(FieldName) = value
                    End If
                Else
                    Throw New NotSupportedException("DataSource type of " & DataSource.[GetType]().ToString() & " is not support for SelectedRowColumnValue(FieldName)")
                End If
            End If
        End Set
    End Property
#End Region


    ''' <remarks>AllowUpdate is not the same as the grids Col.ReadOnly and Grid.Columns(Col).Locked fields have set.
    ''' The difference between AllowUpdate and Col.Locked is that if AllowUpdate is true and 
    ''' Col.ReadOnly = True or Col.Locked = True, then the cell/field will be maked as READ ONLY
    ''' (the cell/field will be gray and uneditable and tabbed over).</remarks>
    Public Property AllowUpdate() As Boolean
        Get
            Return _AllowUpdate
        End Get
        Set(ByVal value As Boolean)
            ' Only the two navigation modes are swapped: an editable grid lets Tab move between
            ' columns, and a read-only one lets Tab leave the control; any other TabAction is left
            ' as it was set.
            _AllowUpdate = value
            If _AllowUpdate = True And TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ControlNavigation Then
                TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
            ElseIf _AllowUpdate = False And TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation Then
                TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ControlNavigation
            End If
        End Set
    End Property

#Region "Flag Use to Hide Update (NOTE:AllowUpdate is not the same. see above)"
    Protected Overrides Sub OnBeforeColEdit(ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs)
        ' Because the base grid's AllowUpdate is forced True at creation, this cancellation is
        ' what actually blocks editing when the property is False.
        If _AllowUpdate = True Then
            MyBase.OnBeforeColEdit(e)
        Else
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "Find Parent Form And Make it First Code to Run Because -  Make it Load Before Parent Load Occurs"
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If Not Me.DesignMode Then
            MyBase.AllowUpdate = True
            ' Runs only at run time. The zoom handler is attached only when the containing form is
            ' frmNNMPtBase and its name, in any case, is not frmflowsheet; if that form is already
            ' zoomed past 1.0, the handler is called once directly so the grid catches up.
            If TypeOf Me.ParentForm Is frmNNMPtBase AndAlso Me.ParentForm.Name.ToLower <> "frmflowsheet" Then
                AddHandler DirectCast(ParentForm, frmNNMPtBase).ZoomCtl.ZoomFactorChanged, AddressOf ZoomFactorChanged
                If DirectCast(ParentForm, frmNNMPtBase).ZoomFactorCurrent > 1.0 Then
                    ZoomFactorChanged(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private ReadOnly Property ParentForm() As System.Windows.Forms.Form
        Get
            ' Walks up the Parent chain until it reaches a Form; returns Nothing when the grid is
            ' not hosted on a form.
            Dim TmpControl As Control = Me.Parent
            Do Until TypeOf TmpControl Is Form Or TmpControl Is Nothing
                TmpControl = TmpControl.Parent
            Loop
            If TmpControl Is Nothing Then Return Nothing
            Return DirectCast(TmpControl, System.Windows.Forms.Form)
        End Get
    End Property
#End Region

#Region "Redraw on Mouse Move "

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)

        Me.SplitColumnHeaderRedraw(e)

    End Sub

#End Region

#Region "Update SortString when Sort Occurs"
    Protected Overrides Sub OnAfterSort(ByVal e As C1.Win.C1TrueDBGrid.FilterEventArgs)
        MyBase.OnAfterSort(e)
        ' Sorts started from the grid are recorded straight into the field, bypassing the SortStr
        ' setter, so the glyphs and the view's Sort are not reapplied.
        _SortStr = e.Condition
    End Sub
#End Region

#Region "Get The Sorted Condition - using listchagne dataview.sort"
    Protected Overrides Sub SetDataSource(ByVal datasource As Object, ByVal newDisplayMember As BindingMemberInfo, ByVal force As Boolean)
        ' The base call comes first so DataSource already returns the new source; the SortStr
        ' setter ignores assignments while DataSource is Nothing.
        MyBase.SetDataSource(datasource, newDisplayMember, force)

        ' The old view's handler is removed before the new one is added, so a rebind never leaves
        ' two views reporting into this grid.
        If _ListChangedView IsNot Nothing Then RemoveHandler _ListChangedView.ListChanged, AddressOf ListChanged
        _ListChangedView = Nothing
        If TypeOf datasource Is DataView Then
            ' Assigning through SortStr rather than the field makes the new source's existing sort
            ' show up as column glyphs.
            SortStr = DirectCast(datasource, DataView).Sort
            AddHandler DirectCast(datasource, DataView).ListChanged, AddressOf ListChanged
            _ListChangedView = DirectCast(datasource, DataView)
        ElseIf TypeOf datasource Is DataTable Then
            SortStr = DirectCast(datasource, DataTable).DefaultView.Sort
            AddHandler DirectCast(datasource, DataTable).DefaultView.ListChanged, AddressOf ListChanged
            _ListChangedView = DirectCast(datasource, DataTable).DefaultView
        ElseIf datasource Is Nothing Then
            ' With no source the text is reset to Nothing; the getter still returns "" in that
            ' state.
            _SortStr = Nothing
        End If
    End Sub

    Private Sub ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Fires on every list change, including row edits; the setter's case-insensitive
        ' comparison makes it a no-op unless the view's sort text actually changed.
        If TypeOf DataSource Is DataView Then
            SortStr = DirectCast(DataSource, DataView).Sort
        ElseIf TypeOf DataSource Is DataTable Then
            SortStr = DirectCast(DataSource, DataTable).DefaultView.Sort
        ElseIf DataSource Is Nothing Then
            _SortStr = Nothing
        End If
    End Sub

#End Region

#Region "Redraw of the Column Header (when Split Columns are used)"
    Private Sub SplitColumnHeaderRedraw(ByVal e As MouseEventArgs)
        ' Acts only when headers are shown and the grid has more than one split.
        If Me.ColumnHeaders And Me.Splits.Count > 1 Then
            Dim cp1 As Integer = 0
            ' The header band runs from the top of the control down to split 0's column caption
            ' height plus the grid caption height; for example, 20 and 18 give a band from y 0 to
            ' 38, and because the band starts at 0 that bottom value also serves as the
            ' rectangle's height.
            Dim cp2 As Integer = Me.Splits(0).ColumnCaptionHeight + Me.CaptionHeight
            If e.Y >= cp1 And e.Y <= cp2 Then
                'this code causes the grid to redraw the column header area so the
                'ColumnHeaders_Click event will fire.
                Me.Invalidate(New Rectangle(0, cp1, Me.Width, cp2))
            End If
        End If
    End Sub
#End Region

#Region "Print Text"

    ''' <summary>
    ''' These three read-only values are captured by PrintGrid and read back by ISOPrintGrid through
    ''' its Grid property when it writes audit records.
    ''' </summary>
    Public ReadOnly Property PrintAuditType() As NNM.CrystalReportAuditTypeEnum
        Get
            Return _printAuditType
        End Get
    End Property
    Private _printAuditType As NNM.CrystalReportAuditTypeEnum

    Public ReadOnly Property PrintAuditInfant() As NNM.NNMInfant
        Get
            Return _printAuditInfant
        End Get
    End Property
    Private _printAuditInfant As NNM.NNMInfant

    Public ReadOnly Property PrintAuditDesc() As String
        Get
            Return _printAuditDesc
        End Get
    End Property
    Private _printAuditDesc As String

    Public Sub PrintGrid(ByVal Caption As String, ByVal AuditingType As NNM.CrystalReportAuditTypeEnum, ByVal Infant As NNM.NNMInfant)
        ' A Static local in an instance method is kept per grid instance; it blocks a second
        ' PrintGrid call on this grid while one is still running.
        Static printing As Boolean = False

        If printing Then Exit Sub

        ' SingleInfant requires an infant, every other type forbids one, and any type other than
        ' SkipAudit needs a non-empty caption; so SkipAudit with no infant and no caption passes.
        If AuditingType = NNM.CrystalReportAuditTypeEnum.SingleInfant And Infant Is Nothing Then
            Throw New ArgumentException("An infant must be specified if SingleInfant auditing is to be used.")
        ElseIf AuditingType <> NNM.CrystalReportAuditTypeEnum.SingleInfant And Infant IsNot Nothing Then
            Throw New ArgumentException("An infant cannot be specified if SingleInfant auditing is not used.")
        ElseIf AuditingType <> NNM.CrystalReportAuditTypeEnum.SkipAudit And (Caption Is Nothing OrElse String.IsNullOrEmpty(Caption)) Then
            Throw New ArgumentException("Caption cannot be nothing or empty if SingleInfant or MultiInfant auditing is to be used.")
        End If

        Try
            printing = True

            ' Stored before the preview opens because the preview form reads them from the grid
            ' when it is shown.
            _printAuditInfant = Infant
            _printAuditType = AuditingType
            _printAuditDesc = Caption

            ' An empty source stops here with a message; the Finally block still clears the
            ' printing flag.
            If Not HasSomethingToPrint() Then
                MsgBox("Unable to print because the current grid is empty.", MsgBoxStyle.OkOnly, "Error Message")
                Exit Sub
            End If
            Me.PreviewInfo.Size = New Size(1000, 700)

            With Me.PrintInfo
                .PrintHorizontalSplits = True
                .PrintEmptyGrid = True
                .RepeatColumnHeaders = True

                .PageFooter = "Page: \p"

                ' With a caption, the page header is the caption centered in Arial 14; both
                ' preview captions add the logged-in user's MedicalStaffID when a user is set.
                If Caption <> "" Then
                    .PageHeader = Caption
                    .PageHeaderStyle.HorizontalAlignment = AlignHorzEnum.Center
                    .PageHeaderStyle.Font = New Font("Arial", 14)

                    Me.PreviewInfo.Caption = "Print Preview - " & Caption & If(NNM.NNMGlobals.CurrentUser Is Nothing, "", "  -  LOGGED IN USERID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID)
                Else
                    Me.PreviewInfo.Caption = "Print Preview" & If(NNM.NNMGlobals.CurrentUser Is Nothing, "", "  -  LOGGED IN USERID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID)
                End If

                .UseGridColors = False


                ' Makes the grid's preview create the nested ISOPrintGrid form, which hides some
                ' toolbar buttons and writes the audit records.
                .PreviewFormClassName = GetType(ISOPrintGrid).FullName
                .PrintPreview()
            End With
        Finally
            printing = False
        End Try
    End Sub

    Protected Function HasSomethingToPrint() As Boolean
        'Determine if the data source has anything to print - to the degree possible.
        '******************************************************************************
        If DataSource Is Nothing Then
            ' For an unbound grid the row count decides, and an InvalidOperationException from
            ' reading Rows is taken as nothing to print.
            Try
                If Rows Is Nothing OrElse Rows.Count = 0 Then Return False
                Return True
            Catch ex As InvalidOperationException
                Return False
            End Try
        Else
            If TypeOf DataSource Is DataTable Then
                ' A DataTable counts all its rows, while a DataView counts only the rows its
                ' filter currently shows.
                If DirectCast(DataSource, DataTable).Rows.Count = 0 Then Return False
            ElseIf TypeOf DataSource Is DataView Then
                If DirectCast(DataSource, DataView).Count = 0 Then Return False
            Else
                Return True 'Who knows what they look like. Might have stuff 
            End If
        End If

        Return True
    End Function

#End Region

#Region "Font - special handling is needed to zoom grids correctly in PDA"
    Public Overrides Property Font() As Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' The base font is always set; the style fonts follow only when a zoom has just armed
            ' the flag.
            MyBase.Font = value

            If _AllowZoomFontChange Then 'make sure that only the first font call after a zoom updates fonts. 
                'Grid fonts must be set explicitly; setting the control font doesn't propagate to the grid styles.
                Me.HeadingStyle.Font = CloneWithResize(Me.HeadingStyle.Font, value.Size)
                ' Each style, at grid, split and display-column level, gets its font from
                ' CloneWithResize using the new size, since changing one style does not reach the
                ' others.
                Me.CaptionStyle.Font = CloneWithResize(Me.CaptionStyle.Font, value.Size)
                Me.Style.Font = CloneWithResize(Me.Style.Font, value.Size)

                For Each sp As Split In Splits
                    sp.HeadingStyle.Font = CloneWithResize(sp.HeadingStyle.Font, value.Size)
                    sp.CaptionStyle.Font = CloneWithResize(sp.CaptionStyle.Font, value.Size)
                    sp.Style.Font = CloneWithResize(sp.Style.Font, value.Size)

                    For Each dc As C1DisplayColumn In sp.DisplayColumns
                        dc.HeadingStyle.Font = CloneWithResize(dc.HeadingStyle.Font, value.Size)
                        dc.Style.Font = CloneWithResize(dc.Style.Font, value.Size)
                    Next
                Next
                ' Clearing the flag means later Font assignments, until the next zoom, leave the
                ' style fonts alone.
                _AllowZoomFontChange = False
            End If
        End Set
    End Property

    Private Sub ZoomFactorChanged(ByVal sender As Object, ByVal e As System.EventArgs) 'handles zoom event which defined in the forms zoom control
        ' zf stays 1.0 when the grid is not on frmNNMPtBase, so nothing is scaled.
        Dim zf As Single = 1.0
        ' Kept per grid instance and holding the factor last applied, so sizes are scaled by the
        ' ratio of new to old rather than from their first values.
        Static ZoomFactorOld As Single = 1.0

        If TypeOf ParentForm Is frmNNMPtBase Then zf = DirectCast(ParentForm, frmNNMPtBase).ZoomFactorCurrent

        ' Only factors above 1.0 that differ from the last applied one are acted on; a return to
        ' 1.0 or below leaves the current sizes as they are. Example: widths of 100 at factor 1.0
        ' become 150 at 1.5, and a later 2.0 multiplies by 2.0/1.5 to give 200.
        If zf > 1.0 And ZoomFactorOld <> zf Then
            For Each sp As Split In Splits
                For Each dc As C1DisplayColumn In sp.DisplayColumns
                    dc.Width = CInt((zf / ZoomFactorOld) * dc.Width)
                    dc.Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
                Next
                sp.ColumnCaptionHeight = CInt((zf / ZoomFactorOld) * sp.ColumnCaptionHeight)
            Next
            Me.RowHeight = CInt((zf / ZoomFactorOld) * Me.RowHeight)

            ZoomFactorOld = zf
            _AllowZoomFontChange = True 'NOTE: the fonts are resized by the Font property setter on its next call.

        End If
    End Sub
#End Region


#Region "PrintPreview Override"
    'Print preview form that audits viewing, saving and printing of the grid.
    Public Class ISOPrintGrid
        Inherits C1.Win.C1TrueDBGrid.PrintForm

        ''' <summary>
        ''' Reads and writes the base PrintForm's Grid property through reflection, searching public
        ''' and non-public members, and casts the result to ISOGrid, which is the grid type when
        ''' PrintGrid opened this form.
        ''' </summary>
        Public Shadows Property Grid() As ISOGrid
            Get
                Return DirectCast(GetType(PrintForm).GetProperty("Grid", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Me, Nothing), ISOGrid)
            End Get
            Set(ByVal value As ISOGrid)
                GetType(PrintForm).GetProperty("Grid", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(Me, value, Nothing)
            End Set
        End Property

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)

            ' Searches all child controls recursively for the tool strip named fileStrip; each
            ' step below checks for it and for each button, so missing items are skipped.
            Dim FileStrip As ToolStrip = CType(Me.Controls.Find("fileStrip", True).FirstOrDefault(), ToolStrip)

            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnFileOpen") IsNot Nothing Then FileStrip.Items("btnFileOpen").Visible = False
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnReflow") IsNot Nothing Then FileStrip.Items("btnReflow").Visible = False
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnStop") IsNot Nothing Then FileStrip.Items("btnStop").Visible = False
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnParameters") IsNot Nothing Then FileStrip.Items("btnParameters").Visible = False
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnPrintLayout") IsNot Nothing Then FileStrip.Items("btnPrintLayout").Visible = False

            ' The save and print buttons keep their own behavior; these handlers add an audit
            ' record on the click itself.
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnFileSave") IsNot Nothing Then AddHandler FileStrip.Items("btnFileSave").Click, AddressOf FileSave_Click
            If FileStrip IsNot Nothing AndAlso FileStrip.Items("btnPrint") IsNot Nothing Then AddHandler FileStrip.Items("btnPrint").Click, AddressOf Print_Click

            ' One View record is written each time the preview is shown.
            CreateAuditRecord(CrystalReportAuditActionEnum.View)
        End Sub

        Protected Sub FileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            CreateAuditRecord(CrystalReportAuditActionEnum.Copy)
        End Sub

        Protected Sub Print_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            CreateAuditRecord(CrystalReportAuditActionEnum.Print)
        End Sub

        Public Sub CreateAuditRecord(ByVal ActionType As CrystalReportAuditActionEnum)
            ' Nothing is audited for SkipAudit. SingleInfant records carry the infant's PatientID
            ' with the description, and other types pass only the description; View descriptions
            ' get the "Print Preview - " prefix, and any other action writes nothing.
            If Not Grid.PrintAuditType = NNM.CrystalReportAuditTypeEnum.SkipAudit Then
                Select Case ActionType
                    Case CrystalReportAuditActionEnum.Copy
                        If Grid.PrintAuditType = CrystalReportAuditTypeEnum.SingleInfant Then
                            clsNNMAudit.AuditNNMCreateCopyRecord(Grid.PrintAuditInfant.PatientID, Grid.PrintAuditDesc)
                        Else
                            clsNNMAudit.AuditNNMCreateCopyRecord(Grid.PrintAuditDesc)
                        End If
                    Case CrystalReportAuditActionEnum.Print
                        If Grid.PrintAuditType = CrystalReportAuditTypeEnum.SingleInfant Then
                            clsNNMAudit.AuditNNMCreatePrintRecord(Grid.PrintAuditInfant.PatientID, Grid.PrintAuditDesc)
                        Else
                            clsNNMAudit.AuditNNMCreatePrintRecord(Grid.PrintAuditDesc)
                        End If
                    Case CrystalReportAuditActionEnum.View
                        If Grid.PrintAuditType = CrystalReportAuditTypeEnum.SingleInfant Then
                            clsNNMAudit.AuditNNMCreateViewRecord(Grid.PrintAuditInfant.PatientID, "Print Preview - " & Grid.PrintAuditDesc)
                        Else
                            clsNNMAudit.AuditNNMCreateViewRecord("Print Preview - " & Grid.PrintAuditDesc)
                        End If
                    Case Else
                End Select
            End If
        End Sub

    End Class
#End Region

End Class
