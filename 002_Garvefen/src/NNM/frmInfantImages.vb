' Lists an infant's image records in a grid and lets the user add, edit, view or delete them.
' Adding and editing go through frmInfantImageDetail, and deleting goes through an mdlInfantImage
' model. Each of these paths then calls Fill_DtInfantImages to re-query the table, so the grid
' shows the database state once a dialog closes or a delete succeeds. Every row lookup uses the
' grid Bookmark as an index into dtInfantImages.DefaultView, so the selection must be made with
' the grey row selector first.
Namespace NNM
Public Class frmInfantImages
    Inherits frmNNMPtBase
    Public Sub New(Infant As NNMInfant, WorkingDateTime As Date)
        MyBase.New(Infant, "frmImagesList")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.WorkingDateTime = WorkingDateTime

    End Sub

    ''' <summary>
    ''' Used only to move focus to the field named in a delete validation error, and checked for
    ''' Nothing before that use.
    ''' </summary>
    Private Property CtlManager As NNMCtlManager
    Private Property WorkingDateTime As DateTime

    ''' <summary>
    ''' Holds the model built for the row being deleted, and is set back to Nothing after a
    ''' successful delete.
    ''' </summary>
    Private Property mdlInfantImageForDelete As mdlInfantImage

    ''' <summary>
    ''' Rebuilt on each refresh; the grid is bound to it, and its DefaultView is indexed by the grid
    ''' Bookmark to find the selected row.
    ''' </summary>
    Private Property dtInfantImages As DataTable

    Private Sub frmInfantImages_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The query runs only at run time, so the designer can open the form without a database.
        If Not Me.DesignMode Then
            Fill_DtInfantImages()
        End If
        
        'Read-only users may not change images
        If (Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel) Then
            ' View, Help and Close stay enabled, so read-only users can still open image files.
            Me.cmdNew.Enabled = False
            Me.cmdEdit.Enabled = False
            Me.cmdDelete.Enabled = False
        End If

    End Sub


    Private Sub Fill_DtInfantImages()

        ' The selection is cleared before rebinding so that a selection made on the old rows does
        ' not carry over to the new data.
        Me.grdImages.SelectedRows.Clear()
        ' ImageDateTime joins the separate date and time columns into one value, and rows are
        ' sorted by description, which the model keeps unique per patient.
        Dim sSQL As String = "SELECT *,  DataDate + DataTime AS ImageDateTime from Images " _
                             & " WHERE orgid = " & GenericADO.SQLStr(Me.Infant.OrgID) _
                             & " AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID) _
                             & " ORDER BY description"

        ICLADO.CreateAndFillDt(sSQL, dtInfantImages, Nothing)

        Me.grdImages.SetDataBinding(Me.dtInfantImages, "", True)

    End Sub


    ''' <summary>
    ''' Non-empty cell text is converted to a Date and rewritten in ISO date-time form, while empty
    ''' text is left unchanged.
    ''' </summary>
    Private Sub grdImages_FormatText(sender As Object, e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles grdImages.FormatText
        If Not e Is Nothing Then
            If e.Value <> "" Then
                e.Value = CType(e.Value, Date).ToStrISODateTimeFmt
            End If
        End If
    End Sub

   
    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        ' Passing Nothing as the ID opens the detail form for a new image, and the list is
        ' refreshed after the dialog closes whatever the user did there.
        Dim frm As New frmInfantImageDetail(Nothing, Me.Infant)
        frm.ShowDialog()
        Fill_DtInfantImages()
    End Sub

    ''' <summary>
    ''' Also runs on a grid double-click, so editing can start without the button.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click, grdImages.DoubleClick

        If Me.grdImages.SelectedRows.Count = 0 Then
            MsgBox("No Image was selected. " & vbCrLf & _
                   "Click on the grey square to the left of the Image you wish to select.", _
                   MsgBoxStyle.OkOnly, "Information Message")
            Exit Sub
        End If

        ' Bookmark is the row position in the grid's bound view, so it indexes DefaultView rather
        ' than the raw table rows, which may be in a different order.
        Dim ImageID As Long = GenericADO.DbInt(dtInfantImages.DefaultView(Me.grdImages.Bookmark).Row("ImageID"))

        Dim frm As New frmInfantImageDetail(ImageID, Me.Infant)
        frm.ShowDialog()
        Fill_DtInfantImages()
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Images_Screen.htm")
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        If Me.grdImages.SelectedRows.Count = 0 Then
            MsgBox("No Image was selected. " & vbCrLf & _
                   "Click on the grey square to the left of the Image you wish to select.", _
                   MsgBoxStyle.OkOnly, "Information Message")
            Exit Sub
        End If

        Dim ImageID As Long = GenericADO.DbInt(dtInfantImages.DefaultView(Me.grdImages.Bookmark).Row("ImageID"))

        Dim WhereClause As String = " OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) _
                                    & " and ImageID = " & GenericADO.SQLInt(ImageID)

        ' The model is loaded from the single Images row that matches both the organisation and
        ' the image ID.
        mdlInfantImageForDelete = New mdlInfantImage(ModelDataSeed.GetEntrySeed("Images", WhereClause), Me.Infant)


        If MsgBox("Are you sure you want to delete this image record?" _
                      & "  NOTE: The image itself will not be deleted.", _
                      MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then

            ' A validation failure leaves the form open and moves focus to the offending field. A
            ' failed delete that carries an error closes the form. A failed delete without an
            ' error only shows a general message.
            If mdlInfantImageForDelete.ValidateEntryForDelete Then
                If mdlInfantImageForDelete.Delete Then
                    mdlInfantImageForDelete = Nothing
                    Fill_DtInfantImages()
                    Exit Sub
                End If

                If mdlInfantImageForDelete.HasError Then
                    MsgBox(mdlInfantImageForDelete.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, mdlInfantImageForDelete.Err.Title)
                    Me.Close()
                    Exit Sub
                End If

                MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")

            ElseIf mdlInfantImageForDelete.HasError Then
                If Me.CtlManager IsNot Nothing Then
                    Me.CtlManager.FocusCtl(mdlInfantImageForDelete.Err.FieldName)
                End If
                MsgBox(mdlInfantImageForDelete.Err.Description, MsgBoxStyle.Critical, mdlInfantImageForDelete.Err.Title)

            End If
        End If

    End Sub

    Private Sub cmdView_Click(sender As System.Object, e As System.EventArgs) Handles cmdView.Click
        If Me.grdImages.SelectedRows.Count = 0 Then
            MsgBox("No Image was selected. " & vbCrLf & _
                   "Click on the grey square to the left of the Image you wish to select.", _
                   MsgBoxStyle.OkOnly, "Information Message")
            Exit Sub
        End If
        ' Open the image file.
        Dim fileImagePath As String = GenericADO.DbStr(dtInfantImages.DefaultView(Me.grdImages.Bookmark).Row("FileName"))
        ' The stored path is passed unchanged to DisplayFileWithIE; nothing in this form checks
        ' that the file exists.
        DisplayFileWithIE(fileImagePath)
    End Sub

End Class
End Namespace
