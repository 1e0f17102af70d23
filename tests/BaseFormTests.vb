Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' One form of each base form, opened without a database.
''' </summary>
Public Class BaseFormTests

    <Fact>
    Public Sub PatientFormShowsItsText()
        ' frmFlowsheetSummaryView derives from frmNNMPtBase (zooming form, no infant, no privilege).
        Using frm As New Garvefen.Flowsheet.frmFlowsheetSummaryView("{\rtf1\ansi Heart rate 152\par}")
            frm.Show()
            Assert.True(frm.Visible)
            Assert.Equal("Heart rate 152", frm.Controls.Find("rtbDisplay", True)(0).Text.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ConfigFormSelectsTheInitialValue()
        ' frmMultiSelect derives from frmNNMCfgBase.
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(1, "One")
        dt.Rows.Add(2, "Two")
        Using frm As New frmMultiSelect("Pick", "Entry", dt, "Name", "ID", False, 2)
            frm.Show()
            Assert.Equal(2, CInt(frm.Value))
        End Using
    End Sub

    <Fact>
    Public Sub StandardExamStartsOnTheLatestExamAndStepsBack()
        Dim dt As New DataTable("Exams")
        dt.Columns.Add("ExamID", GetType(Integer))
        dt.Columns.Add("DataDate", GetType(Date))
        dt.PrimaryKey = {dt.Columns("ExamID")}
        dt.Rows.Add(1, #1/2/2026#)
        dt.Rows.Add(2, #1/3/2026#)
        dt.AcceptChanges()
        Using frm As New ExamForm(New ExamSet(dt))
            frm.Show()
            Dim dtDate = CType(frm.Controls.Find("dtDate", True)(0), ISODateEdit)
            Dim cmdPrevious = CType(frm.Controls.Find("cmdPrevious", True)(0), ISOButton)
            Assert.Equal(#1/3/2026#, CDate(dtDate.Value))
            Assert.False(frm.Controls.Find("cmdNext", True)(0).Enabled)
            cmdPrevious.PerformClick()
            Assert.Equal(#1/2/2026#, CDate(dtDate.Value))
            Assert.False(cmdPrevious.Enabled)
        End Using
    End Sub

    Private Class ExamForm
        Inherits frmNNMStandardExam
        Public Sub New(Exams As mstPTDataBase)
            MyBase.New(Exams, "", #1/3/2026 8:00:00 AM#)
            CtlManager.AddCtlStrategy(New CtlStrategyDate("DataDate", CType(Controls.Find("dtDate", True)(0), ISODateEdit)))
        End Sub
    End Class

    Private Class ExamSet
        Inherits mstPTDataBase
        Public Sub New(dt As DataTable)
            MyBase.New(Nothing, GarvefenAppsEnum.appNNM, "tester", Nothing, Nothing, dt)
        End Sub
        Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
            Return New Exam(Dr)
        End Function
    End Class

    Private Class Exam
        Inherits mdlPTDataBase
        Public Sub New(Dr As DataRow)
            MyBase.New(Nothing, GarvefenAppsEnum.appNNM, "tester", Nothing, Nothing, Dr)
        End Sub
    End Class

End Class
