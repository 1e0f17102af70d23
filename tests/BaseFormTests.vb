Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' One form of each base form.
''' </summary>
Public Class BaseFormTests

    <Fact>
    Public Sub PatientFormShowsItsText()
        ' frmFlowsheetSummaryView derives from frmNNMPtBase (zooming form, no infant, no privilege).
        Using frm As New Garvefen.Flowsheet.frmFlowsheetSummaryView("{\rtf1\ansi Heart rate 152\par}")
            frm.Show()
            Assert.True(frm.Visible)
            ' The RTF given to the constructor is expected back as plain text in rtbDisplay, and
            ' Trim drops the line break that the closing \par leaves.
            Assert.Equal("Heart rate 152", frm.Controls.Find("rtbDisplay", True)(0).Text.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ConfigFormShowsNoneForAnEmptyReport()
        ' frmCompareTabs derives from frmNNMCfgBase.
        Using frm As New Garvefen.Flowsheet.frmCompareTabs("  ", New DataTable, Garvefen.Flowsheet.frmCompareTabs.CompareOrPromote.Compare)
            frm.Show()
            ' A report made only of spaces is expected to show as (None), and in Compare mode the
            ' Cancel button is expected to be hidden.
            Assert.Equal("(None)", frm.Controls.Find("txtChangeReport", True)(0).Text)
            Assert.False(frm.Controls.Find("cmdCancel", True)(0).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StandardExamStartsOnTheLatestExamAndStepsBack()
        ' The exams are in memory; only the control manager's site setting comes from the
        ' database (the SQL Server stand-in that build.sh starts).
        Dim err As String = ""
        ' The port and the database come from the SQLSTANDIN_PORT and SQLSTANDIN_DATABASE
        ' environment variables, and on failure err holds the reason, which becomes the assertion
        ' message.
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        ' Dropping the cached configuration makes the site setting come from the database just
        ' opened rather than from an earlier test.
        NNMConfig.ClearCachedConfiguration()
        Dim dt As New DataTable("Exams")
        dt.Columns.Add("ExamID", GetType(Integer))
        dt.Columns.Add("DataDate", GetType(Date))
        dt.PrimaryKey = {dt.Columns("ExamID")}
        dt.Rows.Add(1, #1/2/2026#)
        dt.Rows.Add(2, #1/3/2026#)
        ' AcceptChanges marks both rows Unchanged, as if they had been loaded, instead of leaving
        ' them Added.
        dt.AcceptChanges()
        Using frm As New ExamForm(New ExamSet(dt))
            frm.Show()
            Dim dtDate = CType(frm.Controls.Find("dtDate", True)(0), ISODateEdit)
            Dim cmdPrevious = CType(frm.Controls.Find("cmdPrevious", True)(0), ISOButton)
            ' The form opens on the later exam, which is the last one, so Next is disabled; one
            ' step back reaches the first exam, which disables Previous.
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
            ' Binds the DataDate column to dtDate, the control the test reads to tell which exam
            ' is current.
            CtlManager.AddCtlStrategy(New CtlStrategyDate("DataDate", CType(Controls.Find("dtDate", True)(0), ISODateEdit)))
        End Sub
    End Class

    Private Class ExamSet
        Inherits mstPTDataBase
        Public Sub New(dt As DataTable)
            MyBase.New(Nothing, GarvefenAppsEnum.appNNM, "tester", Nothing, Nothing, dt)
        End Sub
        ''' <summary>
        ''' Each DataRow of the table becomes an Exam entry.
        ''' </summary>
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
