' Fills the physical-exam combo boxes with stored default comments and shows the name of the staff
' member entered as performer. Get_And_Display_Comments takes a section keyword and builds a
' filter through Get_Where_Clause_For_Comments. It then queries NoteComments once per selected
' section and writes the first matching comment into that section's combo box. The filter depends
' on two NNMConfig flags, which decide whether shared comments, the current user's own comments,
' both, or neither qualify. Fill_Performed_By_Label refreshes the performer label by reusing the
' txtPerformedBy.Validated handler, which looks the typed ID up in MedicalStaff.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Input
Imports System.Drawing.Color

Namespace NNM
Partial Public Class frmPhysicalExam
    Inherits Garvefen.NNM.frmNNMStandardExam

#Region " Forms Code "

    ''' <summary>
    ''' Loads default comments for one exam section or, with the keyword "all", for every section.
    ''' The keyword is compared in lower case, so "Heart" and "HEART" both run only the heart block.
    ''' A keyword that matches no block, such as "lungs", issues no query and changes nothing. For
    ''' each chosen section only the first row of the result is used.
    ''' </summary>
    Private Sub Get_And_Display_Comments(ByVal MyField As String)

        Dim strComments As String = ""
        Dim strWhere As String
        Dim ds As DataSet = Nothing
        Dim da As DbDataAdapter = Nothing

        ' The "copy" keyword returns before any query or control change, leaving every combo box
        ' as it was.
        If MyField.ToLower = "copy" Then Exit Sub

        ' The clause is built once and shared by every section query below. It always comes back
        ' wrapped in parentheses, so the AND conditions appended after it apply to every
        ' alternative inside it.
        strWhere = Get_Where_Clause_For_Comments()

        ' One DataSet gathers all results. Each section fills its own named table, and the lines
        ' after each fill read that table back by the same name.
        ds = New DataSet

        If MyField.ToLower = "all" Or MyField.ToLower = "head" Then

            ' Only rows flagged as defaults for the Head type qualify. Sorting AllUsers descending
            ' puts rows marked 'True' ahead of 'False', whether the column holds text or a bit. So
            ' when both a shared and a personal default exist, the shared one is shown.
            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Head' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "HeadComments")

            ' With no matching row the combo box keeps whatever value it already had; only a row
            ' whose Comment is NULL clears it.
            If ds.Tables("HeadComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("HeadComments").Rows(0).Item("Comment")) Then

                    cmbHead.Value = DbStr(ds.Tables("HeadComments").Rows(0).Item("Comment"))

                Else

                    cmbHead.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "eyes" Then

            ' This query returns every column of the matching rows, but only Comment is read from
            ' the first row, as in the other sections.
            strComments = "SELECT * FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Eyes' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "EyesComments")

            If ds.Tables("EyesComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("EyesComments").Rows(0).Item("Comment")) Then

                    cmbEyes.Value = DbStr(ds.Tables("EyesComments").Rows(0).Item("Comment"))

                Else

                    cmbEyes.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "ears" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Ears' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "EarsComments")

            If ds.Tables("EarsComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("EarsComments").Rows(0).Item("Comment")) Then

                    cmbEars.Value = DbStr(ds.Tables("EarsComments").Rows(0).Item("Comment"))

                Else

                    cmbEars.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "nose" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Nose' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "NoseComments")

            If ds.Tables("NoseComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("NoseComments").Rows(0).Item("Comment")) Then

                    cmbNose.Value = DbStr(ds.Tables("NoseComments").Rows(0).Item("Comment"))

                Else

                    cmbNose.Value = ""

                End If

            End If

        End If

        ' The keyword "throat" and comment type 'Throat' fill cmbOropharynx.
        If MyField.ToLower = "all" Or MyField.ToLower = "throat" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Throat' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "ThroatComments")

            If ds.Tables("ThroatComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("ThroatComments").Rows(0).Item("Comment")) Then

                    cmbOropharynx.Value = DbStr(ds.Tables("ThroatComments").Rows(0).Item("Comment"))

                Else

                    cmbOropharynx.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "neck" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Neck' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "NeckComments")

            If ds.Tables("NeckComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("NeckComments").Rows(0).Item("Comment")) Then

                    cmbNeck.Value = DbStr(ds.Tables("NeckComments").Rows(0).Item("Comment"))

                Else

                    cmbNeck.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "chest" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Chest' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "ChestComments")

            If ds.Tables("ChestComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("ChestComments").Rows(0).Item("Comment")) Then

                    cmbChest.Value = DbStr(ds.Tables("ChestComments").Rows(0).Item("Comment"))

                Else

                    cmbChest.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "heart" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Heart' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "HeartComments")

            If ds.Tables("HeartComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("HeartComments").Rows(0).Item("Comment")) Then

                    cmbHeart.Value = DbStr(ds.Tables("HeartComments").Rows(0).Item("Comment"))

                Else

                    cmbHeart.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "abdomen" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Abdomen' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "AbdomenComments")

            If ds.Tables("AbdomenComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("AbdomenComments").Rows(0).Item("Comment")) Then

                    cmbAbdomen.Value = DbStr(ds.Tables("AbdomenComments").Rows(0).Item("Comment"))

                Else

                    cmbAbdomen.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "genitalia" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Genitalia' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "GenitaliaComments")

            If ds.Tables("GenitaliaComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("GenitaliaComments").Rows(0).Item("Comment")) Then

                    cmbGenitalia.Value = DbStr(ds.Tables("GenitaliaComments").Rows(0).Item("Comment"))

                Else

                    cmbGenitalia.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "hips" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Hips' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "HipsComments")

            If ds.Tables("HipsComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("HipsComments").Rows(0).Item("Comment")) Then

                    cmbHips.Value = DbStr(ds.Tables("HipsComments").Rows(0).Item("Comment"))

                Else

                    cmbHips.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "anus" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Anus' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "AnusComments")

            If ds.Tables("AnusComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("AnusComments").Rows(0).Item("Comment")) Then

                    cmbAnus.Value = DbStr(ds.Tables("AnusComments").Rows(0).Item("Comment"))

                Else

                    cmbAnus.Value = ""

                End If

            End If

        End If

        ' The keyword is the singular "extremity" and the target control is cmbExtremities.
        If MyField.ToLower = "all" Or MyField.ToLower = "extremity" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Extremity' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "ExtremityComments")

            If ds.Tables("ExtremityComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("ExtremityComments").Rows(0).Item("Comment")) Then

                    cmbExtremities.Value = DbStr(ds.Tables("ExtremityComments").Rows(0).Item("Comment"))

                Else

                    cmbExtremities.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "skin" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Skin' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "SkinComments")

            If ds.Tables("SkinComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("SkinComments").Rows(0).Item("Comment")) Then

                    cmbSkin.Value = DbStr(ds.Tables("SkinComments").Rows(0).Item("Comment"))

                Else

                    cmbSkin.Value = ""

                End If

            End If

        End If

        ' Comments of type 'Tone' are written to cmbBackSpine, while the 'Cry' block below writes
        ' to cmbToneActivity. Keep this pairing in mind when changing either section.
        If MyField.ToLower = "all" Or MyField.ToLower = "tone" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Tone' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "ToneComments")

            If ds.Tables("ToneComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("ToneComments").Rows(0).Item("Comment")) Then

                    cmbBackSpine.Value = DbStr(ds.Tables("ToneComments").Rows(0).Item("Comment"))

                Else

                    cmbBackSpine.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "cry" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Cry' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "CryComments")

            If ds.Tables("CryComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("CryComments").Rows(0).Item("Comment")) Then

                    cmbToneActivity.Value = DbStr(ds.Tables("CryComments").Rows(0).Item("Comment"))

                Else

                    cmbToneActivity.Value = ""

                End If

            End If

        End If

        ' The 'Suck' type fills cmbSuckSwallow.
        If MyField.ToLower = "all" Or MyField.ToLower = "suck" Then

            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Suck' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "SuckComments")

            If ds.Tables("SuckComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("SuckComments").Rows(0).Item("Comment")) Then

                    cmbSuckSwallow.Value = DbStr(ds.Tables("SuckComments").Rows(0).Item("Comment"))

                Else

                    cmbSuckSwallow.Value = ""

                End If

            End If

        End If

        ' The 'Moro' type fills cmbReflexes, and the 'Grasp' block after it fills cmbGeneral.
        If MyField.ToLower = "all" Or MyField.ToLower = "moro" Then


            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Moro' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "MoroComments")

            If ds.Tables("MoroComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("MoroComments").Rows(0).Item("Comment")) Then

                    cmbReflexes.Value = DbStr(ds.Tables("MoroComments").Rows(0).Item("Comment"))

                Else

                    cmbReflexes.Value = ""

                End If

            End If

        End If

        If MyField.ToLower = "all" Or MyField.ToLower = "grasp" Then


            strComments = "SELECT Comment FROM NoteComments " & _
                "WHERE " & strWhere & " AND  CommentType = 'Grasp' AND CommentTypeDefault <> 0 ORDER BY AllUsers DESC"

            ICLADO.CreateDaAndFillDs(da, strComments, DaCommands.dacNone, False, ds, "GraspComments")

            If ds.Tables("GraspComments").Rows.Count > 0 Then

                If Not IsDBNull(ds.Tables("GraspComments").Rows(0).Item("Comment")) Then

                    cmbGeneral.Value = DbStr(ds.Tables("GraspComments").Rows(0).Item("Comment"))

                Else

                    cmbGeneral.Value = ""

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the performer label from the current text. With text present it runs the same lookup as
    ''' leaving the field. It passes Nothing for sender and event arguments because the handler
    ''' reads neither.
    ''' </summary>
    Private Sub Fill_Performed_By_Label()

        If txtPerformedBy.Text = "" Then

            lblPerformedBy.Text = ""

        Else

            txtPerformedBy_Validated(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Runs after txtPerformedBy passes validation. It shows the matching staff member's name parts
    ''' in lblPerformedBy, or clears the label when the ID is blank or unknown.
    ''' </summary>
    Private Sub txtPerformedBy_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerformedBy.Validated

        Dim dtPerformedBy As DataTable = Nothing
        Dim drPerformedBy As DataRow

        ' Whitespace-only input counts as empty and goes to the Else branch, which clears the
        ' label without querying.
        If txtPerformedBy.Text.Trim.Length > 0 Then

            ' The trimmed ID is passed through SQLStr before it is placed in the query text. The
            ' result arrives in dtPerformedBy.
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & SQLStr(txtPerformedBy.Text.Trim), dtPerformedBy)

            ' An ID with no MedicalStaff row clears the label, so no name from an earlier entry is
            ' left showing.
            If dtPerformedBy.Rows.Count = 0 Then

                lblPerformedBy.Text = ""
                Exit Sub

            Else

                drPerformedBy = dtPerformedBy.Rows(0)

                ' Each name part goes through DbStr first. The inner CC call takes the middle and
                ' last names, and the outer CC call takes the first name and that result.
                lblPerformedBy.Text = CC(DbStr(drPerformedBy.Item("FirstName")), CC(DbStr(drPerformedBy.Item("MiddleName")), DbStr(drPerformedBy.Item("LastName"))))

            End If

            Exit Sub

        Else

            lblPerformedBy.Text = ""

        End If


    End Sub

    ''' <summary>
    ''' Returns a parenthesised SQL condition on UserID and AllUsers, chosen by the two NNMConfig
    ''' flags. It is placed inside the WHERE of each NoteComments query.
    ''' </summary>
    Private Function Get_Where_Clause_For_Comments() As String

        Dim strReturn As String = ""
        Dim blnGlobalOn As Boolean
        Dim blnPersonalOn As Boolean

        blnGlobalOn = NNMConfig.NNMConfigItem("AllowGlobalPhysicalExamComments")
        blnPersonalOn = NNMConfig.NNMConfigItem("AllowPersonalPhysicalExamComments")

        ' When both flags are on, the filter admits either source. The checks run in this order so
        ' the combined case is caught before either single-flag branch.
        If blnGlobalOn = True And blnPersonalOn = True Then

            ' Single quotes in the staff ID are doubled so the ID stays inside its quoted literal;
            ' an ID of A'1 becomes 'A''1'. The OR lets both the user's own rows and shared rows
            ' through.
            strReturn = "(UserID = '" + Replace(NNMGlobals.CurrentUser.MedicalStaffID, "'", "''") + "' OR AllUsers = 'True')"

        ElseIf blnGlobalOn = True Then

            ' Only shared rows qualify; the current user's ID is not part of the filter.
            strReturn = "(AllUsers = 'True')"

        ElseIf blnPersonalOn = True Then
            'puts in where clause of just UserID = theUserID
            strReturn = "(UserID = '" + Replace(NNMGlobals.CurrentUser.MedicalStaffID, "'", "''") + "')"

        Else
            'will not really display anything because the Userid will never be Nothing or 0 and the AllUsers = False never happens

            strReturn = "(UserID IS NULL AND ALLUsers = 'False')"

        End If

        Return strReturn

    End Function

#End Region

End Class
End Namespace
