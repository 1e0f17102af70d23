Imports Garvefen.CLADO
Imports Garvefen.GenericADO
Imports Garvefen.modExtensions
Imports Garvefen.modMsgBox
Imports Garvefen.modSQLSupport
Imports Garvefen.modStrings
Imports Garvefen.Moms


Namespace NNM
''' <summary>
''' Confirmation dialog for moving the infant to another mother and pregnancy. It returns
''' DialogResult OK only after the relink call has returned, and Cancel when the user backs out.
''' </summary>
Public Class frmPregReport
    Inherits frmNNMPtBase
    Public Enum MotherActionEnum
        CurrentMom
        DifferentMom
        NewMom
    End Enum
    Public Enum PregActionEnum
        DifferentPreg
        NewPreg
    End Enum

    Private Property MotherAction As MotherActionEnum
    Private Property PregAction As PregActionEnum

    Private Property ToMotherID As Int32
    Private Property ToPregnancyID As Int32

    Private Property OldMotherDemog As String
    Private Property NewMotherDemog As String = ""

    Dim pregInfo As PregHistoryInfo  'Pregnancy information collection used for a Y link

    Public Sub New(Infant as NNMInfant, InfantDemog As String, MotherDemog As String, PregHist As String, MotherAction As MotherActionEnum, _
                   PregAction As PregActionEnum, PassMotherID As Int32, PassPregID As Int32)
        MyBase.New(infant, "frmRelinkMother")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' MotherAction, PregAction, ToMotherID and OldMotherDemog must all be set before
        ' FillWhatWeWillDoFrame runs, because it reads every one of them.
        Me.MotherAction = MotherAction
        Me.PregAction = PregAction
        lblPtData.Text = InfantDemog
        lblOldMother.Text = MotherDemog
        txtOldMother.Text = PregHist

        ToMotherID = PassMotherID
        ToPregnancyID = PassPregID

        OldMotherDemog = MotherDemog

        ' This throws for CurrentMom and for NewMom without NewPreg, so the form cannot be built
        ' with those combinations.
        FillWhatWeWillDoFrame()

    End Sub

    Private Sub frmPregReport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtOldMother.Select(0, 0) 'We are clearing selection inside textbox, as getting  focus by default selects text inside and sets cursor at the end so that,radio button  information is not visible.
        txtOldMother.ScrollToCaret() 'Scroll to begining of text so as not to hide the group header if scroll bars are visible.
        txtNewMother.Select(0, 0) 'We are clearing selection inside textbox, as getting  focus by default selects text inside and sets cursor at the end so that,radio button  information is not visible.
        txtNewMother.ScrollToCaret() 'Scroll to begining of text so as not to hide the group header if scroll bars are visible.

    End Sub

    Private Sub frmPregReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblTopMessage.Text = "You are about to create a new Mother/Pregnancy Link for the following infant:"
        lblWarning.Text = "Please review the preceeding information to ensure the data is correct."

    End Sub

    Private Sub cmdLink_Click(sender As Object, e As EventArgs) Handles cmdLink.Click

        ' The supported combinations are NewMom with NewPreg, DifferentMom with DifferentPreg, and
        ' DifferentMom with NewPreg. These match the ones FillWhatWeWillDoFrame accepts.
        Select Case MotherAction
            Case MotherActionEnum.NewMom
                Select Case PregAction

                    Case PregActionEnum.NewPreg
                        Infant.RelinkNewMom()
                        MsgBox("A new mother has been created for the current infant.  The data from the original mother was copied to the new mother. " & _
                        "The MRN and SSN were not copied to the new mother. " & _
                        "Please use the Demographics screen to make any necessary updates. " & vbCrLf & vbCrLf & _
                        "It is also recommended you review the demographics for the original mother to ensure no data was incorrectly modified.", MsgBoxStyle.OkOnly, "Status Message")
                    Case Else
                        Throw New NotSupportedException("Unexpected Case: NewMom but not NewPreg   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

                End Select
            Case MotherActionEnum.DifferentMom
                Select Case PregAction
                    Case PregActionEnum.DifferentPreg
                        Infant.ReLinkDifferentMomExistingPreg(ToMotherID, ToPregnancyID)
                        MsgBox("Mother/Pregnancy Link Complete.", MsgBoxStyle.OkOnly, "Status Message")
                    Case PregActionEnum.NewPreg
                        Infant.RelinkDifferentMomNewPreg(ToMotherID)
                        MsgBox("Mother/Pregnancy Link Complete.", MsgBoxStyle.OkOnly, "Status Message")
                    Case Else
                        Throw New NotSupportedException("Unexpected Case: DifferentMom, but not NewPreg or DifferentPreg   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

                End Select

            Case MotherActionEnum.CurrentMom
                Throw New NotSupportedException("Unexpected Case: CurrentMom   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

        End Select

        ' This is reached only if the relink call did not throw, so the caller sees OK only for a
        ' completed move.
        DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub


    ''' <summary>
    ''' Fills the "To Mother" frame with the target mother's details and the pregnancy history as it
    ''' will look after the link.
    ''' </summary>
    Private Sub FillWhatWeWillDoFrame()
        Dim NewPregText As String
        Select Case MotherAction
            Case MotherActionEnum.NewMom

                Dim DemogArray() As String
                frmNewMother.Text = "To Newly Created Mother"

                ' Splitting on the two characters CR and LF separately leaves an empty element at
                ' each line break. For example, "A B" CRLF "C" CRLF "D" gives {"A B", "", "C", "",
                ' "D"}, so the lines sit at indexes 0, 2 and 4. MotherDemog must therefore have at
                ' least three lines.
                DemogArray = OldMotherDemog.Split(vbCrLf.ToCharArray())
                NewMotherDemog = DemogArray(0) & " (Copied)" & vbCrLf
                NewMotherDemog = NewMotherDemog & DemogArray(2)

                'check if textbox has Maiden name and adding copied onto textbox if only not a blank space.
                If Trim(DemogArray(2)) <> "" Then
                    NewMotherDemog = NewMotherDemog & " (Copied)"
                End If

                NewMotherDemog = NewMotherDemog & vbCrLf

                ' Only name, maiden name and DOB are shown as copied. The MRN line is not carried
                ' over, matching the message shown after the link.
                NewMotherDemog = NewMotherDemog & DemogArray(4)
                'check if textbox has DOB and adding copied onto textbox if only not a blank space.
                If Trim(DemogArray(4)) <> "" Then
                    NewMotherDemog = NewMotherDemog & " (Copied)"
                End If

                NewMotherDemog = NewMotherDemog & vbCrLf

                lblNewMother.Text = NewMotherDemog

                If PregAction = PregActionEnum.NewPreg Then


                    ' A newly created mother has no earlier history, so the added pregnancy is
                    ' always #1 and the infant is always its first child.
                    NewPregText = "- Pregnancy #1" & " " & "- ADDED PREGNANCY" & vbCrLf
                    NewPregText = NewPregText & "    1." & " " & Infant.NameFirstMiddleLast & " - ADDED INFANT"

                    txtNewMother.Text = NewPregText

                Else
                    Throw New NotSupportedException("Unexpected Case: NewMom but not NewPreg   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
            Case MotherActionEnum.DifferentMom
                frmNewMother.Text = "To Mother"
                'We need to get data for Mother ID = ToMotherID

                Dim dt_FaceSheet As DataTable = Nothing
                ' ToMotherID must match an existing Mothers row. Rows(0) is read below without
                ' checking the row count.
                ICLADO.CreateAndFillDt("SELECT * from Mothers where MotherID = " & SQLInt(ToMotherID), dt_FaceSheet, Nothing)


                NewMotherDemog = ""
                NewMotherDemog = DbStr(dt_FaceSheet.Rows(0)("CurrentFirstName")) & " " & DbStr(dt_FaceSheet.Rows(0)("CurrentLastName")) & vbCrLf

                NewMotherDemog = NewMotherDemog & DbStr(dt_FaceSheet.Rows(0)("MaidenLastName")) & vbCrLf

                ' An empty line is kept when DOB is null so that the MRN stays on the fourth line,
                ' beside the "MRN:" caption in lblMtLabel.
                If Not IsDBNull(dt_FaceSheet.Rows(0)("DateOfBirth")) Then
                    NewMotherDemog = NewMotherDemog & DbDate(dt_FaceSheet.Rows(0)("DateOfBirth")).ToStrISODateFmt & vbCrLf
                Else
                    NewMotherDemog = NewMotherDemog & vbCrLf
                End If

                NewMotherDemog = NewMotherDemog & DbStr(dt_FaceSheet.Rows(0)("MedicalRecordNumber"))

                lblNewMother.Text = NewMotherDemog

                Select Case PregAction
                    Case PregActionEnum.DifferentPreg
                        'get preg history for pregnancy ToPregnancyID
                        pregInfo = PregHistoryText(Nothing, ToMotherID, Infant.NameFirstMiddleLast, ToPregnancyID) 'For now Passing the InfantId as Nothing as SP was expecting InfantId as null in case of a Y link

                        txtNewMother.Text = pregInfo.HistoryText

                    Case PregActionEnum.NewPreg
                        'get preg history for all pregnancies of mother ToMotherID
                        pregInfo = PregHistoryText(Nothing, ToMotherID, Infant.NameFirstMiddleLast, Nothing) 'For now Passing the InfantId as Nothing as SP was expecting InfantId as null in case of a Y link

                        ' The added pregnancy is numbered after the mother's existing ones. For
                        ' example, 3 existing pregnancies give "Pregnancy #4".
                        NewPregText = "- Pregnancy #" & (pregInfo.NumPregnancies + 1).ToStrISO & " - ADDED PREGNANCY" & vbCrLf
                        NewPregText = NewPregText & "    1. " & Me.Infant.NameFirstMiddleLast & " - ADDED INFANT" & vbCrLf
                        ' A blank line separates the added pregnancy from the existing history
                        ' that follows it.
                        NewPregText = NewPregText & vbCrLf
                        NewPregText = NewPregText & pregInfo.HistoryText

                        txtNewMother.Text = NewPregText
                    Case Else
                        Throw New NotSupportedException("Unexpected Case: DifferentMom, but not NewPreg or DifferentPreg   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

                End Select


            Case MotherActionEnum.CurrentMom
                Throw New NotSupportedException("Unexpected Case: CurrentMom   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select

    End Sub
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Pregnancy_Report_Screen.htm")
    End Sub
End Class
End Namespace
