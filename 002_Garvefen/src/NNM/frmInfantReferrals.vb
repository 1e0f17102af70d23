' Lists the referrals for the infant's active admission beside two source grids, one of doctors
' and one of long-term providers. A referral is created by dragging a source row onto the referral
' grid or by double-clicking it, which opens frmInfantReferralDetail modally and then reloads the
' referral list. Existing referrals are edited from a button or a double-click, deleted by
' dragging them onto the delete button, or used to show contact details. Drag state lives in
' shared fields: MouseDown records a start point and row, MouseMove starts DoDragDrop with the row
' number once the pointer moves far enough and sets _draggedFrom, and the drop handlers branch on
' _draggedFrom before calling ResetDragDrop. At the read-only security level the delete button is
' disabled and every grid's drag and drop is turned off.
Imports C1.Win.C1TrueDBGrid
Namespace NNM
Public Class frmInfantReferrals
    Inherits frmNNMPtBase
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    Private _securityLevelFound As Boolean = False
    ''' <summary>
    ''' Start point and row shared by the doctor and provider grids. Point.Empty means no drag is
    ''' pending, which makes the MouseMove handlers return at once.
    ''' </summary>
    Dim _ptStartDrag As Point
    Dim _dragRow As Integer
    ''' <summary>
    ''' Separate start point and row for the referral grid, so a drag begun here never uses the
    ''' source grids' state.
    ''' </summary>
    Dim _ptStartInfantReferralDrag As Point
    Dim _dragInfantReferralRow As Integer
    ''' <summary>
    ''' Names the grid that started the current drag: "grdMedStaff", "grdLongTermProviders",
    ''' "grdInfantReferrals", or "" when none. Both drop targets decide what to do from this value
    ''' alone.
    ''' </summary>
    Dim _draggedFrom As String
    ''' <summary>
    ''' These IDs and the name are filled at drop or double-click time and passed straight into the
    ''' detail form.
    ''' </summary>
    Dim _draggedMedicalStaffID As String
    Dim _draggedReferredTo As String
    Dim _draggedLongTermProviderID As String
    Dim _draggedSupportServiceID As String
    Dim _draggedInfantReferralID As Integer

    ''' <summary>
    ''' Model built for the referral being deleted; it is set to Nothing once a delete succeeds.
    ''' </summary>
    Private Property mdlInfantReferralForDelete As mdlInfantReferral

    Private Property dtInfantReferrals As DataTable
    Private Property dtMedStaff As DataTable
    Private Property dtLongTermProviders As DataTable
    Private Property CtlManager As NNMCtlManager
    Private Property WorkingDateTime As Date

    ''' <summary>
    ''' The getter reads the ID from the DefaultView row at the grid's Bookmark and returns 0 when
    ''' Bookmark is negative. The setter looks up the row by ID and either makes it current and
    ''' selected, or clears the selection; it does nothing when the table is empty.
    ''' </summary>
    Private Property SelectedInfantReferralID() As Integer
        Get
            If grdInfantReferrals.Bookmark >= 0 Then
                Return dtInfantReferrals.DefaultView.Item(grdInfantReferrals.Bookmark).Row.Item("InfantReferralID")
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            If dtInfantReferrals.Rows.Count > 0 Then
                Dim rows() As DataRow
                ' Value is an Integer, so the filter is numeric, for example "InfantReferralID =
                ' 42".
                rows = dtInfantReferrals.Select("InfantReferralID = " & Value)
                If Not rows Is Nothing And rows.Count > 0 Then
                    grdInfantReferrals.Bookmark = dtInfantReferrals.Rows.IndexOf(rows(0))
                    grdInfantReferrals.SelectedRows.Add(grdInfantReferrals.Bookmark)
                Else
                    grdInfantReferrals.Bookmark = -1
                    grdInfantReferrals.SelectedRows.Clear()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The working date is kept and handed to every detail form this screen opens.
    ''' </summary>
    Public Sub New(Infant As NNMInfant, WorkingDateTime As Date)
        MyBase.New(Infant, "frmInfantReferrals")

        InitializeComponent()
        Me.WorkingDateTime = WorkingDateTime
    End Sub

    Private Sub frmNNMInfantReferrals_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The queries run only at run time, not in the designer. The security check below runs in
        ' both cases.
        If Not Me.DesignMode Then
            ' Fill_DtInfantReferrals also resets the position and selection of the doctor and
            ' provider grids, so those grids are reset again every time the referral list reloads.
            Fill_DtMedStaff()
            Fill_DtInfantReferrals()
            Fill_DtSupportServices()
        End If
        ' Read-only users can still view referrals and contact details, but they cannot delete,
        ' drag or drop, and the source grids do not allow row selection.
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdReferralDelete.Enabled = False
            grdInfantReferrals.AllowDrop = False
            grdInfantReferrals.AllowDrag = False
            grdMedStaff.AllowRowSelect = False
            grdMedStaff.AllowDrop = False
            grdMedStaff.AllowDrag = False
            grdLongTermProviders.AllowRowSelect = False
            grdLongTermProviders.AllowDrop = False
            grdLongTermProviders.AllowDrag = False
        End If

    End Sub

    ''' <summary>
    ''' Reloads the referrals for the infant's organisation, patient and active admission, ordered
    ''' by appointment date. ReferredTo is the doctor name, or the provider name when there is no
    ''' doctor. ApptDateTime adds ApptTime to ApptDate and falls back to ApptDate alone when the
    ''' time is null, because addition with NULL yields NULL in SQL.
    ''' </summary>
    Private Sub Fill_DtInfantReferrals()
        grdInfantReferrals.SelectedRows.Clear()
        Dim selectedID As Integer = 0


        Dim SQLString As String = "SELECT *, isnull(DoctorName, LongTermProviderName) as ReferredTo, " & _
                                     " isnull(ApptDate + ApptTime, ApptDate) as ApptDateTime " & _
                                     "from ListInfantReferrals " & _
                                     " WHERE orgid = " & SQLStr(Infant.OrgID) & _
                                     " And PatientID = " & SQLInt(Infant.PatientID) & _
                                     " And AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                                     " ORDER BY ApptDate "

        ICLADO.CreateAndFillDt(SQLString, dtInfantReferrals, Nothing)

        ' The grid is rebound after each reload. Every handler indexes
        ' dtInfantReferrals.DefaultView with the grid's Bookmark, so grid rows and view rows must
        ' stay in step.
        grdInfantReferrals.SetDataBinding(dtInfantReferrals, "", True)

        If selectedID > 0 Then
            SelectedInfantReferralID = selectedID
        End If

        ' Moving to the first row and then setting Bookmark to -1 leaves the source grids with no
        ' current row, so an earlier pick is not carried into the next action.
        grdMedStaff.MoveFirst()
        grdMedStaff.Bookmark = -1
        grdMedStaff.SelectedRows.Clear()
        grdLongTermProviders.MoveFirst()
        grdLongTermProviders.Bookmark = -1
        grdLongTermProviders.SelectedRows.Clear()
    End Sub
    Private Sub Fill_DtMedStaff()
        ' Lists only active staff in category 'D', by name. Each row supplies the MedicalStaffID,
        ' Name and SpecialtyID used when a referral is created.
        Dim SQLString As String = "Select * from ListMedicalStaffWithSpecialties where Active <> 0 And " & _
                                  "StaffCategory = 'D' order by Name"

        ICLADO.CreateAndFillDt(SQLString, dtMedStaff, Nothing)
        grdMedStaff.SetDataBinding(dtMedStaff, "", True)

        grdMedStaff.SelectedRows.Clear()

    End Sub

    Private Sub Fill_DtSupportServices()
        ' Lists active long-term providers. Each row supplies the LongTermProviderID, Name and
        ' SupportServiceID used when a referral is created.
        Dim SQLString As String = "Select * from ListLongTermProviders where Active <> 0 order by Name"
        ICLADO.CreateAndFillDt(SQLString, dtLongTermProviders, Nothing)

        grdLongTermProviders.SetDataBinding(dtLongTermProviders, "", True)

        grdLongTermProviders.SelectedRows.Clear()
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Discharge_Referrals_Screen.htm")
    End Sub

    ''' <summary>
    ''' Opens the selected referral in the detail form with its existing InfantReferralID and a
    ''' blank support service ID. The list reloads after the dialog closes, whatever the user did
    ''' there.
    ''' </summary>
    Private Sub cmdEditReferral_Click(sender As Object, e As EventArgs) Handles cmdEditReferral.Click, grdInfantReferrals.DoubleClick
        If grdInfantReferrals.SelectedRows.Count = 0 Then
            MsgBox("No referral was selected. " & vbNewLine & "Click on the grey square to the left of the referral you wish to select.", MsgBoxStyle.OkOnly, "Information Message")
        Else
            ' Bookmark indexes the DefaultView, so the sorted view maps to the correct DataRow.
            Dim dr As DataRow = dtInfantReferrals.DefaultView.Item(grdInfantReferrals.Bookmark).Row
            Dim f As New frmInfantReferralDetail(DbStr(dr.Item("DoctorID")), DbStr(dr.Item("LongTermProviderID")), "", DbInt(dr.Item("InfantReferralID")), Infant, WorkingDateTime, DbStr(dr.Item("ReferredTo")))
            f.ShowDialog()
            Fill_DtInfantReferrals()
        End If

    End Sub

    ''' <summary>
    ''' Clears every piece of drag state. Empty start points make the MouseMove handlers idle, rows
    ''' go to -1, and the empty _draggedFrom makes both drop targets ignore a stray drop. It runs
    ''' after each drop and on plain clicks in the source grids.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Point.Empty
        _dragRow = -1
        _ptStartInfantReferralDrag = Point.Empty
        _dragInfantReferralRow = -1
        grdInfantReferrals.MarqueeStyle = MarqueeEnum.NoMarquee
        _draggedFrom = ""
        _draggedMedicalStaffID = ""
        _draggedLongTermProviderID = ""
        _draggedReferredTo = ""
        _draggedSupportServiceID = ""
        _draggedInfantReferralID = 0
    End Sub

    ''' <summary>
    ''' A click means the button was released without a drag starting, so the pending drag state
    ''' from MouseDown is cancelled.
    ''' </summary>
    Private Sub grdMedStaff_Click(sender As Object, e As EventArgs) Handles grdMedStaff.Click
        ResetDragDrop()
    End Sub

    Private Sub grdMedStaff_MouseDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdMedStaff.MouseDown

        ' Clear the starting point and row number.
        _ptStartDrag = Point.Empty
        _dragRow = -1

        ' See if the mouse is in a row.
        Dim row, col As Integer
        ' CellContaining reports whether the point is on a data cell and returns its row. A press
        ' on a header or an empty area leaves the start point empty, so no drag can begin.
        If grdMedStaff.CellContaining(e.X, e.Y, row, col) Then
            ' Remember this user might want to drag this row.
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub
    Private Sub grdMedStaff_MouseMove(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdMedStaff.MouseMove

        ' Make sure we have a starting point.
        If _ptStartDrag.IsEmpty Then Exit Sub

        ' A zero-size rectangle inflated by 2 becomes a 4x4 box starting 2 pixels up and left of
        ' the press. For a press at (100,50) the box spans x 98 to 101, so a move to (101,51) is
        ' ignored and a move to (102,50) starts the drag.
        Dim drag_rect As New Rectangle(_ptStartDrag, Size.Empty)
        drag_rect.Inflate(2, 2)

        If Not drag_rect.Contains(e.X, e.Y) Then
            ' Dragging this row now!
            _draggedFrom = "grdMedStaff"

            ' Making the dragged row current lets the drop handler read that row through Bookmark.
            grdMedStaff.Row = _dragRow

            grdMedStaff.MarqueeStyle = MarqueeEnum.HighlightRow

            ' Start dragging this item by its row number.
            grdMedStaff.DoDragDrop(_dragRow, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Any drag entering the referral grid is accepted, including a referral dragged from this
    ''' grid. The source is filtered on drop.
    ''' </summary>
    Private Sub grdInfantReferrals_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdInfantReferrals.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub grdInfantReferrals_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdInfantReferrals.DragDrop
        Dim dr As DataRow
        ' A referral dropped back onto its own grid only clears the drag state.
        If _draggedFrom = "grdInfantReferrals" Then
            ResetDragDrop()
            Return
        End If
        ' The payload is the source row number that MouseMove passed to DoDragDrop.
        Dim row As Integer = e.Data.GetData(GetType(Integer))

        ' Only the doctor grid is repositioned from the payload. The provider branch relies on the
        ' Row that its MouseMove already set.
        If _draggedFrom = "grdMedStaff" Then grdMedStaff.Row = row
        ' Add the item.
        Select Case _draggedFrom
            Case "grdMedStaff"
                ' For a doctor drop, the staff ID, the name as ReferredTo and the specialty as the
                ' support service go to the detail form. No provider ID and no referral ID are
                ' passed, unlike editing.
                dr = dtMedStaff.DefaultView.Item(grdMedStaff.Bookmark).Row
                _draggedMedicalStaffID = DbStr(dr.Item("MedicalStaffID"))
                _draggedReferredTo = DbStr(dr.Item("Name"))
                _draggedSupportServiceID = DbStr(dr.Item("SpecialtyID"))
                _draggedLongTermProviderID = ""
                Dim f As New frmInfantReferralDetail(_draggedMedicalStaffID, _draggedLongTermProviderID, _draggedSupportServiceID, Nothing, Infant, WorkingDateTime, _draggedReferredTo)
                f.ShowDialog()

            Case "grdLongTermProviders"
                ' For a provider drop, the provider ID and its support service go to the detail
                ' form with a blank doctor ID.
                dr = dtLongTermProviders.DefaultView.Item(grdLongTermProviders.Bookmark).Row
                _draggedMedicalStaffID = ""
                _draggedReferredTo = DbStr(dr.Item("Name"))
                _draggedSupportServiceID = DbStr(dr.Item("SupportServiceID"))
                _draggedLongTermProviderID = DbStr(dr.Item("LongTermProviderID"))
                Dim f As New frmInfantReferralDetail(_draggedMedicalStaffID, _draggedLongTermProviderID, _draggedSupportServiceID, Nothing, Infant, WorkingDateTime, _draggedReferredTo)
                f.ShowDialog()

            ' A drop from any other source opens nothing.
            Case Else
                ResetDragDrop()
                Return
        End Select

        ' After the dialog closes, saved or not, the state is cleared, the list reloads, focus
        ' moves to the referral grid and its first row is selected.
        ResetDragDrop()
        Fill_DtInfantReferrals()
        grdInfantReferrals.Select()
        grdInfantReferrals.MoveFirst()
        grdInfantReferrals.SelectedRows.Add(0)

    End Sub

    ''' <summary>
    ''' Same pattern as the doctor grid, but using the referral grid's own start point and row
    ''' fields.
    ''' </summary>
    Private Sub grdInfantReferrals_MouseDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdInfantReferrals.MouseDown

        ' Clear the starting point and row number.
        _ptStartInfantReferralDrag = Point.Empty
        _dragInfantReferralRow = -1

        ' See if the mouse is in a row.
        Dim row, col As Integer
        If grdInfantReferrals.CellContaining(e.X, e.Y, row, col) Then
            ' Remember this user might want to drag this row.
            _ptStartInfantReferralDrag = New Point(e.X, e.Y)
            _dragInfantReferralRow = row
        End If

    End Sub

    ''' <summary>
    ''' Once the pointer leaves the same 4x4 box, this starts dragging the referral row. Its only
    ''' accepted target is the delete button.
    ''' </summary>
    Private Sub grdInfantReferrals_MouseMove(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdInfantReferrals.MouseMove

        ' Make sure we have a starting point.
        If _ptStartInfantReferralDrag.IsEmpty Then Exit Sub

        Dim drag_rect As New Rectangle(_ptStartInfantReferralDrag, Size.Empty)
        drag_rect.Inflate(2, 2)

        If Not drag_rect.Contains(e.X, e.Y) Then
            ' Dragging this row now!
            _draggedFrom = "grdInfantReferrals"

            grdInfantReferrals.Row = _dragInfantReferralRow

            grdInfantReferrals.MarqueeStyle = MarqueeEnum.HighlightRow

            ' Start dragging this item by its row number.
            grdInfantReferrals.DoDragDrop(_dragInfantReferralRow, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' The delete button shows a copy effect only for referrals. Every other drag shows no-drop.
    ''' </summary>
    Private Sub cmdReferralDelete_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdReferralDelete.DragEnter
        If _draggedFrom = "grdInfantReferrals" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub cmdReferralDelete_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdReferralDelete.DragDrop
        ' The same source check is repeated at drop time, so only referral drags can delete.
        If _draggedFrom <> "grdInfantReferrals" Then
            ResetDragDrop()
            Return
        End If
        ' The referral to delete is the grid's current row, which MouseMove set to the dragged
        ' row. Its SupportServiceName appears in the confirmation prompt.
        Dim i As Int64 = DbInt(dtInfantReferrals.DefaultView.Item(grdInfantReferrals.Bookmark).Row.Item("InfantReferralID"))
        Dim SupportServiceName As String = DbStr(dtInfantReferrals.DefaultView.Item(grdInfantReferrals.Bookmark).Row.Item("SupportServiceName"))

        If MsgBox("Are you sure you want to delete the " & SupportServiceName & " referral?", vbYesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
            ' The filter limits the lookup to the infant's organisation and the referral ID. It is
            ' passed with the table name to ModelDataSeed.GetEntrySeed, whose result seeds the
            ' model.
            Dim w As String = " OrgID = " & SQLStr(Infant.OrgID) & " and InfantReferralID = " & SQLInt(i)
            mdlInfantReferralForDelete = New mdlInfantReferral(ModelDataSeed.GetEntrySeed("InfantReferrals", w), Infant)

            ' Validation runs before Delete. When either step fails, the model's own error is
            ' shown if it has one; otherwise a generic message is shown.
            If mdlInfantReferralForDelete.ValidateEntryForDelete Then
                If mdlInfantReferralForDelete.Delete Then
                    mdlInfantReferralForDelete = Nothing
                Else
                    If mdlInfantReferralForDelete.HasError() Then
                        MsgBox(mdlInfantReferralForDelete.Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mdlInfantReferralForDelete.Err.Title)
                    Else
                        MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unable To Delete")
                    End If
                End If
            Else
                If mdlInfantReferralForDelete.HasError() Then
                    MsgBox(mdlInfantReferralForDelete.Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, mdlInfantReferralForDelete.Err.Title)
                Else
                    MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unable To Delete")
                End If
            End If
        End If
        ' Assigning Nothing to a Point gives Point.Empty. Whether the user answered Yes or No, the
        ' list then reloads and the drag state is reset.
        _ptStartInfantReferralDrag = Nothing
        Fill_DtInfantReferrals()
        grdInfantReferrals.MoveFirst()
        grdInfantReferrals.Select()
        ResetDragDrop()
    End Sub

    ''' <summary>
    ''' Does the same as a provider drop, but uses the selected row instead of a dragged one. It
    ''' needs a row to be selected first.
    ''' </summary>
    Private Sub grdLongTermProviders_DoubleClick(sender As Object, e As EventArgs) Handles grdLongTermProviders.DoubleClick
        If grdLongTermProviders.SelectedRows.Count = 0 Then
            MsgBox("No organization was selected. " & vbNewLine & "Click on the grey square to the left of the organization you wish to select.", MsgBoxStyle.OkOnly, "Information Message")
        Else
            Dim dr As DataRow
            dr = dtLongTermProviders.DefaultView.Item(grdLongTermProviders.Bookmark).Row
            _draggedMedicalStaffID = ""
            _draggedReferredTo = DbStr(dr.Item("Name"))
            _draggedSupportServiceID = DbStr(dr.Item("SupportServiceID"))
            _draggedLongTermProviderID = DbStr(dr.Item("LongTermProviderID"))
            Dim f As New frmInfantReferralDetail(_draggedMedicalStaffID, _draggedLongTermProviderID, _draggedSupportServiceID, Nothing, Infant, WorkingDateTime, _draggedReferredTo)

            f.ShowDialog()

            ResetDragDrop()
            Fill_DtInfantReferrals()
            grdInfantReferrals.Select()
            grdInfantReferrals.MoveFirst()
            grdInfantReferrals.SelectedRows.Add(0)
        End If

    End Sub

    ''' <summary>
    ''' Does the same as a doctor drop, but uses the selected doctor row. It needs a row to be
    ''' selected first.
    ''' </summary>
    Private Sub grdMedStaff_DoubleClick(sender As Object, e As EventArgs) Handles grdMedStaff.DoubleClick
        If grdMedStaff.SelectedRows.Count = 0 Then
            MsgBox("No doctor was selected. " & vbNewLine & "Click on the grey square to the left of the doctor you wish to select.", MsgBoxStyle.OkOnly, "Information Message")
        Else
            Dim dr As DataRow
            dr = dtMedStaff.DefaultView.Item(grdMedStaff.Bookmark).Row
            _draggedMedicalStaffID = DbStr(dr.Item("MedicalStaffID"))
            _draggedReferredTo = DbStr(dr.Item("Name"))
            _draggedSupportServiceID = DbStr(dr.Item("SpecialtyID"))
            _draggedLongTermProviderID = ""
            Dim f As New frmInfantReferralDetail(_draggedMedicalStaffID, _draggedLongTermProviderID, _draggedSupportServiceID, Nothing, Infant, WorkingDateTime, _draggedReferredTo)

            f.ShowDialog()
            ResetDragDrop()
            Fill_DtInfantReferrals()
            grdInfantReferrals.Select()
            grdInfantReferrals.MoveFirst()
            grdInfantReferrals.SelectedRows.Add(0)
        End If

    End Sub

    ''' <summary>
    ''' A plain click cancels any pending drag from the provider grid.
    ''' </summary>
    Private Sub grdLongTermProviders_Click(sender As Object, e As EventArgs) Handles grdLongTermProviders.Click
        ResetDragDrop()
    End Sub

    ''' <summary>
    ''' Shares _ptStartDrag and _dragRow with the doctor grid. Only one press is active at a time,
    ''' so the two grids never overwrite each other mid-drag.
    ''' </summary>
    Private Sub grdLongTermProviders_MouseDown(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.MouseEventArgs) _
   Handles grdLongTermProviders.MouseDown

        ' Clear the starting point and row number.
        _ptStartDrag = Point.Empty
        _dragRow = -1

        ' See if the mouse is in a row.
        Dim row, col As Integer
        If grdLongTermProviders.CellContaining(e.X, e.Y, row, col) Then
            ' Remember this user might want to drag this row.
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub

    Private Sub grdLongTermProviders_MouseMove(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles grdLongTermProviders.MouseMove

        ' Make sure we have a starting point.
        If _ptStartDrag.IsEmpty Then Exit Sub

        Dim drag_rect As New Rectangle(_ptStartDrag, Size.Empty)
        drag_rect.Inflate(2, 2)

        If Not drag_rect.Contains(e.X, e.Y) Then
            ' Dragging this row now!
            _draggedFrom = "grdLongTermProviders"

            grdLongTermProviders.Row = _dragRow

            grdLongTermProviders.MarqueeStyle = MarqueeEnum.HighlightRow

            ' Start dragging this item by its row number.
            grdLongTermProviders.DoDragDrop(_dragRow, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' For a referral with a DoctorID, builds a message from the MedicalStaff row: ReferredTo, the
    ''' address lines, a "City, ST  Zip" line and the work phone, skipping blank parts. For City
    ''' "Avon", a blank StateID and Zip5 "12345", the line is "Avon, 12345". Other referrals open
    ''' the provider form for their LongTermProviderID.
    ''' </summary>
    Private Sub cmdContact_Click(sender As Object, e As EventArgs) Handles cmdContact.Click
        If grdInfantReferrals.SelectedRows.Count = 0 Then
            MsgBox("No referral was selected. " & vbNewLine & "Click on the grey square to the left of the referral you wish to select.", MsgBoxStyle.OkOnly, "Information Message")
        Else
            Dim dr As DataRow
            dr = dtInfantReferrals.DefaultView.Item(grdInfantReferrals.Bookmark).Row
            If DbStr(dr.Item("DoctorID")) <> "" Then
                Dim ContactInfo As String = ""
                ContactInfo = DbStr(dr.Item("ReferredTo"))
                Dim dtMedicalStaff As DataTable = Nothing
                ' Looks up the doctor by DoctorID and uses the first row returned.
                ICLADO.CreateAndFillDt("Select * from MedicalStaff where MedicalStaffID = " & SQLStr(dr.Item("DoctorID")), dtMedicalStaff, Nothing)
                Dim drMedicalStaff As DataRow = dtMedicalStaff.Rows(0)
                If DbStr(drMedicalStaff.Item("AddressLine1")) <> "" Then
                    ContactInfo &= vbNewLine & DbStr(drMedicalStaff.Item("AddressLine1"))
                End If
                If DbStr(drMedicalStaff.Item("AddressLine2")) <> "" Then
                    ContactInfo &= vbNewLine & DbStr(drMedicalStaff.Item("AddressLine2"))
                End If
                Dim cityLine As String = ""
                If DbStr(drMedicalStaff.Item("City")) <> "" Then
                    cityLine = DbStr(drMedicalStaff.Item("City")) & ", "
                End If
                If DbStr(drMedicalStaff.Item("StateID")) <> "" Then
                    cityLine &= DbStr(drMedicalStaff.Item("StateID")) & "  "
                End If
                If DbStr(drMedicalStaff.Item("Zip5")) <> "" Then
                    cityLine &= DbStr(drMedicalStaff.Item("Zip5"))
                End If
                If cityLine <> "" Then
                    ContactInfo &= vbNewLine & cityLine
                End If
                If DbStr(drMedicalStaff.Item("WorkPhone")) <> "" Then
                    ContactInfo &= vbNewLine & DbStr(drMedicalStaff.Item("WorkPhone"))
                End If
                MsgBox(ContactInfo, MsgBoxStyle.OkOnly, "Doctor Contact Information")
                Return
            End If

            Dim f As New frmLongTermProviders(DbStr(dr.Item("LongTermProviderID")), True)
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Every value with non-empty text that reaches this handler is parsed as a date and
    ''' re-rendered with ToStrISOTimeFmt. Empty text is left as it is.
    ''' </summary>
    Private Sub grdInfantReferrals_FormatText(sender As Object, e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles grdInfantReferrals.FormatText
        If Not e Is Nothing Then
            If e.Value <> "" Then
                e.Value = CDate(e.Value).ToStrISOTimeFmt
            End If
        End If
    End Sub

End Class
End Namespace
