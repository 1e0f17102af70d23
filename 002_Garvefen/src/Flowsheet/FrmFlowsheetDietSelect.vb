' Lets the user pick a feeding formula from a grid and hands the chosen ID back through FormulaID.
' On load the grid is bound to a formula view holding active formulas plus the one whose ID the
' caller passed in, so a current choice that is no longer active still appears. On show the grid
' moves to that ID, and a row-change handler is then attached so FormulaID follows the selected
' row. Enter, double-click or OK close with DialogResult.OK and Escape or Cancel close with
' Cancel, so callers should read FormulaID only after OK. Typing a character jumps to the next
' matching name, and Details lists the selected formula's nutrient values.
Imports Garvefen.UserInterface.Base
Imports Garvefen.NNM

Namespace Flowsheet
Public Class FrmFlowsheetDietSelect

    Private _formulas As DataView
    Private _FormulaID As String

    Public Property FormulaID() As String
        Get
            Return _FormulaID
        End Get
        Set(ByVal value As String)
            _FormulaID = value
        End Set
    End Property

    Private Sub FrmFlowsheetDietSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _formulas = NursingFlowsheetCodes.GetFormulas()
        ' The OR clause keeps the caller's inactive formula visible, and the ID is passed through
        ' GenericADO.SQLStr before it is placed in the filter text.
        _formulas.RowFilter = " (Active = 1 OR FormulaID = " & GenericADO.SQLStr(FormulaID) & ")"
        grd.SetDataBinding(_formulas, "", True)
    End Sub

    Private Sub FrmFlowsheetDietSelect_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        grd.Focus()

        ' With an empty ID no row is sought, and the grid keeps whatever row it starts on.
        If FormulaID <> "" Then
            Dim found As Boolean = False
            ' The view index is used as the grid row because the grid is bound to this same view,
            ' and the match ignores case.
            For i As Integer = 0 To _formulas.Count - 1
                If _formulas.Item(i)("FormulaID").ToString.ToLower() = FormulaID.ToLower Then
                    grd.Row = i
                    found = True
                    Exit For
                End If
            Next
            If Not found Then
                ' This is reached only when no row in the filtered view carries the requested ID.
                Throw New Exception("Formula with ID " & GenericADO.SQLStr(FormulaID) & " could not be found.   This should not have happened.  " & _
                                    "Please contact Garvefen Technical Support and report this error.")
            End If
        End If

        ' set the FormulaID whenever the row changes
        AddHandler grd.RowColChange, AddressOf grdRowColChange

        ' manually set the FormulaID to the initially grid selected row
        grdRowColChange(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' This is also called directly with Nothing arguments, so it uses only the grid's current row,
    ''' and a negative row clears FormulaID.
    ''' </summary>
    Private Sub grdRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)

        If grd.Row >= 0 Then
            FormulaID = CStr(_formulas(grd.Row)("FormulaID"))
        Else
            FormulaID = ""
        End If
    End Sub


    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Accept(Nothing, Nothing)
            Case Keys.Escape
                Cancel(Nothing, Nothing)
        End Select
    End Sub


    Private Sub Accept(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, grd.DoubleClick
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The search starts after the current row and wraps with Mod: with 5 rows and row 3 selected,
    ''' typing "m" checks rows 4, 0, 1, 2, then 3. Repeated presses therefore cycle through the
    ''' matches. No match leaves the selection unchanged, and an empty view skips the loop, so Mod
    ''' never divides by zero.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Dim searchString As String = CStr(e.KeyChar).ToLower()
        Dim currentRow As Integer = grd.Row
        Dim checkedRows As Integer = 0

        While checkedRows < _formulas.Count
            checkedRows = checkedRows + 1
            currentRow = (currentRow + 1) Mod _formulas.Count

            If _formulas.Item(currentRow)("FormulaName").ToString.ToLower.StartsWith(searchString) Then
                grd.Row = currentRow
                Return
            End If
        End While
    End Sub

    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        NNM.NNMMisc.ShowNNMHelp(Me, "diet_selection.htm")
    End Sub

    Private Sub cmdDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        Dim msg As New System.Text.StringBuilder

        Dim f As DataRowView = _formulas(grd.Row)

        ' The fields are shown in this order, and each name must be a column of the formula view.
        Dim fields() As String = {"CaloriesPerOunce", "ProteinGramsPerDeciliter", "FatGramsPerDeciliter", "MotherMilkPercent", "DonorMilkPercent", "FormulaPercent", "CalciumMgPerDeciliter", "PhosphorusMgPerDeciliter", "IronMgPerDeciliter", "ZincMgPerDeciliter", "VitaminDIUsPerDeciliter", "VitaminAIUsPerDeciliter", "MagnesiumMgPerDeciliter"}

        msg.AppendLine(GenericADO.DbStr(f.Item("FormulaName")).ToUpper() & "  (" & GenericADO.DbStr(f.Item("FormulaID")).ToUpper() & ")")
        msg.AppendLine()

        For Each field In fields
            ' DbDec and the five-decimal formatting are applied only when the field is not null.
            msg.AppendLine(CCM(field & ":", IfStr(Not IsDBNull(f.Item(field)), GenericADO.DbDec(f.Item(field)).ToStrISODecimalPlaces(5, Nothing, Nothing)), "  "))
        Next

        msg.AppendLine()
        msg.AppendLine("Active:  " & IfStr(GenericADO.DbBool(f.Item("Active")), "TRUE", "FALSE"))

        modMsgBox.MsgBox(msg.ToString(), vbOKOnly, "Formula Details")
    End Sub
End Class
End Namespace
