' Binds a combo box to a field definition's lookup table and sizes it to fit, marking required
' fields with a cyan background. The constructor does all the work: it picks the display column,
' wires the value and display members, measures each row's display text in the control's font, and
' throws if the field has no list.
Imports Garvefen.NNM.QuickAdmit

Namespace NNM.QuickAdmit
Public Class CtlStrategyComboBox_QuickAdmit
    Inherits CtlStrategyComboBox

    Const WIDTH_WHEN_EMPTY As Integer = 100

    Private _fieldDef As FieldDef
    Public ReadOnly Property FieldDef() As FieldDef
        Get
            Return _fieldDef
        End Get
    End Property

    Public Sub New(FieldDef As FieldDef, Ctl As ISOComboBox)
        MyBase.New(FieldDef.TableColumnName, Ctl)

        _fieldDef = FieldDef

        If Me.FieldDef.IsRequired Then
            SetBackColor(System.Drawing.Color.Cyan, True)
        Else
            ResetBackColor()
        End If

        Dim objListDt As DataTable = FieldDef.ListDt
        Dim strDisplayMem As String
        If objListDt IsNot Nothing Then
            ' initialize list data source, display member and value member
            If objListDt.Columns.Count > 1 Then
                ' With two or more columns, the second is shown and the first is stored as the
                ' value; a single-column list uses column 0 for both.
                strDisplayMem = objListDt.Columns(1).ColumnName
            Else
                strDisplayMem = objListDt.Columns(0).ColumnName
            End If
            Ctl.ItemsValueMember = objListDt.Columns(0).ColumnName
            Ctl.ItemsDataSource = objListDt.DefaultView
            Ctl.ItemsDisplayMember = strDisplayMem

            'Dynamically change the width of the combobox based on the longest item in the list

            Dim intWidth As Integer = 0
            If objListDt.Rows.Count > 0 Then

                For Each r As DataRow In objListDt.Rows
                    intWidth = Math.Max(intWidth, TextRenderer.MeasureText(GenericADO.DbStr(r(strDisplayMem)), Ctl.Font).Width)
                Next

            End If
            ' Empty tables fall back to 100 pixels, and 20 is added either way, so a widest item
            ' of 80 px gives 100 and an empty list gives 120.
            If intWidth = 0 Then intWidth = WIDTH_WHEN_EMPTY
            Ctl.Width = intWidth + 20
        Else
            Throw New InvalidOperationException("List not found for FieldDef: " & FieldDef.TableColumnName)
        End If
    End Sub

End Class
End Namespace
