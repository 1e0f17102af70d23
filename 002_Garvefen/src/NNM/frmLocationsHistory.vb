' Shows one admission's location history in a grid, and lets the user add an entry through the
' department transfer dialog or delete the selected one. The constructor builds the caption from
' the two configured location labels and loads the grid. RefreshGrid requeries the admission's
' history collection and rebuilds a string-only DataTable. Add and a successful Delete both call
' it afterwards, so the grid matches the stored records. Delete finds its record again from the
' row's DataDateTime text.
Namespace NNM
Public Class frmLocationsHistory
    Inherits frmNNMPtBase

    Private Property dtLocationsHistory As DataTable
    Private Property WorkingAdmission As AdmissionData
    Public Property NewDateTime As DateTime = Nothing

    Public Sub New(infant As NNMInfant, SelectedAdmission As AdmissionData)
        MyBase.New(infant, "frmInfantDepartmentTransfer")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Joins the two labels. With "Room" and "Bed" the result is "Room / Bed". With only the
        ' second label set, it is that label alone. With neither set, it stays empty. Only the
        ' first label is trimmed.
        Dim LocText As String = Trim(NNMConfig.NNMConfigItem("Location1Label"))
        If LocText <> "" Then
            If NNMConfig.NNMConfigItem("Location2Label") <> "" Then
                LocText = LocText + " / " + NNMConfig.NNMConfigItem("Location2Label")
            End If
        Else
            If NNMConfig.NNMConfigItem("Location2Label") <> "" Then
                LocText = NNMConfig.NNMConfigItem("Location2Label")
            End If
        End If
        ' The joined labels are prefixed to the caption set by the designer.
        Me.Text = LocText & Me.Text

        lblHeader.Text = LocText

        ' Add any initialization after the InitializeComponent() call.
        WorkingAdmission = SelectedAdmission
        grdLocationsHistory.Columns("Location 1").Caption = NNMConfig.NNMConfigItem("Location1Label")
        grdLocationsHistory.Columns("Location 2").Caption = NNMConfig.NNMConfigItem("Location2Label")

        RefreshGrid()

    End Sub

    Private Sub RefreshGrid()

        Dim lhist As mdlLocationsHistory
        Dim row As DataRow

        ' A fresh table is built on every refresh, so the column definitions below are added once
        ' per table.
        dtLocationsHistory = New DataTable

        ' Requery reloads the collection, so entries added by the transfer dialog or removed by
        ' Delete show up before the rows are built.
        WorkingAdmission.LocationsHistories.Requery()

        'Define the table
        With dtLocationsHistory
            'Columns
            .Columns.Add("locationshistoryid", GetType(Int32))
            .Columns.Add("DataDateTime", GetType(String))
            .Columns.Add("CurrentLocation1Desc", GetType(String))
            .Columns.Add("CurrentLocation2Desc", GetType(String))
            .Columns.Add("UpdatedBy", GetType(String))
            .Columns.Add("UpdatedOn", GetType(String))
        End With

        'Fill data grid
        dtLocationsHistory.Clear()
        For Each lhist In WorkingAdmission.LocationsHistories
            row = dtLocationsHistory.NewRow
            row("locationshistoryid") = GenericADO.DbInt(lhist("locationshistoryid"))
            ' The date-time is stored as ISO text. cmdDelete converts this text back to a date to
            ' find the record, so the format must survive that round trip.
            row("DataDateTime") = lhist.DataDateTime.Value.ToStrISODateTimeFmt
            row("CurrentLocation1Desc") = lhist.LocationOneValueDescription
            row("CurrentLocation2Desc") = lhist.LocationTwoValueDescription
            row("UpdatedBy") = GenericADO.DbStr(lhist("UpdatedBy"))
            row("UpdatedOn") = GenericADO.DbDate(lhist("UpdatedOn")).ToStrISODateTimeWSecondsFmt()
            dtLocationsHistory.Rows.Add(row)
        Next

        'Hide displaycolumns when applicable
        If Trim(NNMConfig.NNMConfigItem("Location1Label")) = "" Then
            ' A location column is only hidden when its label is blank and no row has a
            ' description for it. When the label is set, the column's visibility is left as it
            ' was.
            If dtLocationsHistory.Select("CurrentLocation1Desc <> ''").Count = 0 Then
                grdLocationsHistory.Splits(0).DisplayColumns("CurrentLocation1Desc").Visible = False
            Else
                grdLocationsHistory.Splits(0).DisplayColumns("CurrentLocation1Desc").Visible = True
            End If
        End If
        If Trim(NNMConfig.NNMConfigItem("Location2Label")) = "" Then
            If dtLocationsHistory.Select("CurrentLocation2Desc <> ''").Count = 0 Then
                grdLocationsHistory.Splits(0).DisplayColumns("CurrentLocation2Desc").Visible = False
            Else
                grdLocationsHistory.Splits(0).DisplayColumns("CurrentLocation2Desc").Visible = True
            End If
        End If

        'Attach data
        grdLocationsHistory.SetDataBinding(dtLocationsHistory, "", True)

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click

        ' New entries are only allowed on the infant's latest admission. The transfer dialog
        ' receives only the infant, not WorkingAdmission.
        If WorkingAdmission.AdmitID = Infant.LastAdmission.AdmitID Then
            Dim frmLocationTransfer As frmInfantDepartmentTransfer

            frmLocationTransfer = New frmInfantDepartmentTransfer(Infant)
            frmLocationTransfer.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' before the grid reloads.
            frmLocationTransfer.Dispose()

            RefreshGrid()
        Else
            MsgBox("You can only add location history records to the most current service stay.", vbOKOnly, "Error Message")
        End If

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Dim thisrow As DataRow
        Dim thislocationshistory As mdlLocationsHistory

        ' A value of -1 means no row is selected, so there is nothing to delete.
        If grdLocationsHistory.Bookmark = -1 Then Exit Sub
        If grdLocationsHistory.Row = -1 Then Exit Sub

        ' The grid bookmark is used directly as the index into dtLocationsHistory.
        thisrow = dtLocationsHistory.Rows(grdLocationsHistory.Bookmark)

        If MsgBox("Are you sure you want to delete this entry?", vbYesNo, "Delete Confirmation") = vbNo Then Exit Sub

        ' The collection is indexed by date-time, parsed back from the ISO text that RefreshGrid
        ' wrote.
        thislocationshistory = WorkingAdmission.LocationsHistories(GenericADO.DbDateTime(thisrow("DataDateTime")))
        thislocationshistory.WorkingAdmission = WorkingAdmission
        ' All three skip flags are cleared, so every check inside ValidateEntryForDelete runs.
        thislocationshistory.SkipLastLocHistCheck = False
        thislocationshistory.SkipDischargeCheck = False
        thislocationshistory.SkipOnlyLocHistCheck = False

        If Not thislocationshistory.ValidateEntryForDelete Then
            If thislocationshistory.HasError Then
                MsgBox(thislocationshistory.Err.Description, vbOKOnly + vbCritical, thislocationshistory.Err.Title)
            Else
                MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", vbOKOnly + vbCritical, "Unable To Delete")
            End If
            Exit Sub
        End If

        ' A failed Delete closes the screen, while a failed validation above leaves it open.
        If Not thislocationshistory.Delete Then
            If thislocationshistory.HasError Then
                MsgBox(thislocationshistory.Err.Description & "   When you press OK you will exit from the screen.", vbOKOnly + vbCritical, thislocationshistory.Err.Title)
            Else
                MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", vbOKOnly + vbCritical, "Unable To Delete")
            End If
            Me.Close()
            Exit Sub
        End If

        RefreshGrid()


    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' Opens the help topic for this screen.
        NNMMisc.ShowNNMHelp(Me, "Location_History_Screen.htm")
    End Sub
End Class
End Namespace
