' Shows one mother's pregnancy history, with a summary of the mother and, when opened for an
' infant, of that infant. The constructor only stores the infant, mother ID and entry flag; the
' Load handler does all the work. Mother details come from the supplied infant's Mother, or from a
' Mothers query when no infant is given. The history text comes from
' modPregFunctions.PregHistoryText, keyed by the mother ID when one is supplied and otherwise by
' the infant.
Imports Garvefen.NNM
Imports Garvefen.Client.NNMViews
Namespace NNM
Public Class frmShowPregs
    Inherits frmNNMCfgBase
    Private Property FromInitialEntry As Boolean
    Private Property MotherID As Object
    Private Property Infant As NNMInfant
    Private pregInfo As modPregFunctions.PregHistoryInfo
    Public Sub New(ByVal Infant As NNMInfant, ByVal MotherID As Object, ByVal FromInitialEntry As Boolean)
        MyBase.New("frmShowPregs")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.FromInitialEntry = FromInitialEntry
        Me.MotherID = MotherID
        Me.Infant = Infant
    End Sub
    Private Sub frmShowPregs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim pmName As String = ""
        Dim myMotherData As DataRow = Nothing
        Dim pmMaidenName As String
        Dim pmMRN As String
        Dim pmDOB As String
        If IsNothing(Infant) Then
            ' The query is limited to the current user's organisation, so a mother ID from another
            ' organisation returns no row.
            Dim slctStr As String = "select * from Mothers " & _
                                    " WHERE OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & _
                                    " and MotherID = " & GenericADO.SQLInt(MotherID)

            Dim dt As DataTable = Nothing

            ICLADO.CreateAndFillDt(slctStr, dt, Nothing)
            ' This assumes the query matched at least one row and uses only the first.
            myMotherData = dt.Rows(0)

            pmName = GenericADO.DbStr(myMotherData("CurrentFirstName")) & " " & GenericADO.DbStr(myMotherData("CurrentLastName"))
            pmMaidenName = GenericADO.DbStr(myMotherData("MaidenLastName"))
            pmMRN = GenericADO.DbStr(myMotherData("MedicalRecordNumber"))
            ' DBNull is checked before DbDate, so a missing birth date gives an empty date line
            ' instead of a conversion.
            If Not IsDBNull(myMotherData("DateOfBirth")) Then
                pmDOB = GenericADO.DbDate(myMotherData("DateOfBirth")).ToStrISODateFmt
            Else
                pmDOB = ""
            End If

        Else
            pmName = Infant.Mother.CurrentFirstName & " " & Infant.Mother.CurrentLastName
            pmMaidenName = Infant.Mother.MaidenLastName
            pmMRN = Infant.Mother.MedicalRecordNumber
            If Infant.Mother.DateOfBirth.HasValue Then
                pmDOB = Infant.Mother.DateOfBirth.Value.ToStrISODateFmt
            Else
                pmDOB = ""
            End If

        End If
        If FromInitialEntry Then
            Me.lblPregInfo.Text = "Pregnancy History For Current Mother: " & pmName
            Me.frmInfantData.Text = "Current Patient"
            Me.frmMotherInfo.Text = "Current Mother"
        Else
            Me.lblPregInfo.Text = "Pregnancy History For Selected Mother: " & pmName
            Me.frmInfantData.Text = "Selected Patient"
            Me.frmMotherInfo.Text = "Selected Mother"

        End If
        ' Label lines are always name, maiden name, birth date and record number, in that order.
        ' An empty value still keeps its line.
        Dim pmInfoStr As String = ""
        pmInfoStr = pmInfoStr & pmName & vbNewLine
        pmInfoStr = pmInfoStr & pmMaidenName & vbNewLine
        pmInfoStr = pmInfoStr & pmDOB & vbNewLine
        pmInfoStr = pmInfoStr & pmMRN
        lblMtData.Text = pmInfoStr
        ' A mother ID takes precedence: if both an infant and an ID are given, the mother details
        ' come from the infant but the history is built from the ID.
        If Not IsNothing(MotherID) Then
            frmInfantData.Visible = False
            ' The mother panel moves 175 units left to fill the space of the hidden infant panel.
            frmMotherInfo.Left = frmMotherInfo.Left - 175
            pregInfo = modPregFunctions.PregHistoryText(Nothing, GenericADO.DbInt(MotherID), Nothing, Nothing)
            txtComments.Text = pregInfo.HistoryText

        Else
            Dim infInfoString As String = ""
            infInfoString = infInfoString & Infant.FirstName & " " & Infant.LastName & vbNewLine
            infInfoString = infInfoString & Infant.GenderName & vbNewLine
            ' This needs the infant to have a birth date, because Value is read without a HasValue
            ' check.
            infInfoString = infInfoString & Infant.BirthDate.Value.ToStrISODateFmt & vbNewLine
            infInfoString = infInfoString & Infant.MedicalRecordNumber
            lblPtData.Text = infInfoString

            pregInfo = modPregFunctions.PregHistoryText(Infant, Infant.MotherID.Value, Nothing, Nothing)
            txtComments.Text = pregInfo.HistoryText

        End If
        ' The view is audited only when the form is opened from initial entry, and it uses the
        ' infant's patient ID.
        If FromInitialEntry Then
            clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, "Pregnancy History")

        End If

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub frmShowPregs_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The caret goes to position 0 after the form is shown, so the history opens scrolled to
        ' its start.
        txtComments.Select(0, 0)
        txtComments.ScrollToCaret()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Call NNMMisc.ShowNNMHelp(Me, "Pregnancy_History_Screen.htm")
    End Sub
End Class
End Namespace
