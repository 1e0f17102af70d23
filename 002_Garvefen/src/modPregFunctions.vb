Imports Garvefen.NNM

Module modPregFunctions
    Public Structure PregHistoryInfo
        Public HistoryText As String
        Public NumPregnancies As Integer
    End Structure
    ''' <summary>
    ''' Returns one row per pregnancy and infant. Because of the LEFT JOINs, a pregnancy with no
    ''' infant still gives one row with null infant columns. Only the current user's OrgID is read.
    ''' Rows are newest birth first.
    ''' </summary>
    Public Function PregnanciesInfantsForMother(MotherID As Integer) As DataTable
        Dim Sql As String
        Dim dt As DataTable = Nothing

        Sql = "select Pregnancies.*, infants.firstname, infants.lastname, infants.MedicalRecordNumber, " & _
            "infants.GenderCodeID, infants.PatientID,  infantlivebirths.Birthdate, " & _
            "GenderCodes.GenderName " & _
            "from Pregnancies " & _
            "LEFT JOIN infants ON infants.PregnancyID = Pregnancies.PregnancyID AND infants.OrgID = Pregnancies.OrgID " & _
            "LEFT JOIN infantlivebirths ON infantlivebirths.PatientID = infants.PatientID AND infantlivebirths.OrgID = infants.OrgID " & _
            "LEFT JOIN GenderCodes ON GenderCodes.GenderCodeID = Infants.GenderCodeID " & _
            "WHERE Pregnancies.OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID) & " " & _
            "and Pregnancies.MotherID = " & SQLStr(MotherID) & " " & _
            "ORDER BY infantlivebirths.Birthdate DESC "


        ICLADO.CreateAndFillDt(Sql, dt, Nothing)
        Return dt

    End Function

    ''' <summary>
    ''' Generates a history message/text for an infant. The history shows the pregnancies of the mother
    ''' </summary>
    ''' <param name="Infant">The infant object for which the message is being created. If the message 
    ''' is being constructed for a mother and not for an specific infant, pass null for the argument <paramref name="Infant"/></param>
    ''' <param name="MotherID">If <paramref name="Infant"/> is null, then MotherID argument is required.
    ''' </param>
    ''' <param name="InfantToBeAdded">
    '''  InfantToBeAdded - If supplied, history will include a line for this 'infant' to be added. Used when creating a MR for an infant to provide
    ''' information about other infants with different PregnancyIDs.
    ''' </param>
    ''' <returns>Returns a string containing text for the infant history</returns>
    ''' <remarks>
    ''' Changing the history produced for an infant so it is closer to the information provided on the NNM (Silver) NewBorn
    ''' report. The Newborn FI was adjusted to provide information so multiple MRs for an infant can be combined into one 
    ''' easy to read narrative. A history was developed that was similar.
    ''' </remarks>
    Public Function PregHistoryText(Infant As NNMInfant, MotherID As Object, InfantToBeAdded As String, PregnancyIDToBeAddedTo As Object) As PregHistoryInfo
        Dim Result As PregHistoryInfo
        Dim IsMother As Boolean = False
        Dim nMotherID As Integer

        ' With no infant the text is built for the mother, and MotherID must be given.
        If IsNothing(Infant) Then
            IsMother = True
            nMotherID = DbInt(MotherID)
        Else
            nMotherID = Infant.MotherID
        End If

        Dim nPatientID As Integer
        If Not IsNothing(Infant) Then
            nPatientID = Infant.PatientID
        End If

        Dim dtPregnancies As DataTable = modPregFunctions.PregnanciesInfantsForMother(nMotherID)

        Dim strHistoryText As String
        Dim strInfantsForPregnancyText As String

        Dim blnMoreThanOnePatientPerPregnacy As Boolean = True

        ' Distinct PregnancyIDs in the order they first appear, so the pregnancy with the newest
        ' birth comes first.
        Dim dtPregList As DataTable = dtPregnancies.DefaultView.ToTable(True, "PregnancyID")
        Dim NumPregnancies As Integer
        
        NumPregnancies = dtPregList.Rows.Count
        Result.NumPregnancies = NumPregnancies

        ' Any count other than 1, including 0, uses the multiple-pregnancies wording.
        If NumPregnancies = 1 Then
            If IsMother Then
                strHistoryText = "This mother has only one pregnancy on the database. "
            Else
                strHistoryText = "This mother has only one pregnancy (this pregnancy) on the database. "
            End If
            ' Counts distinct PatientIds across the joined rows. For an infant who is the only
            ' birth, the per-pregnancy list below is skipped. For a mother it is always built.
            If dtPregnancies.DefaultView.ToTable(True, "PatientId").Rows.Count = 1 Then
                If IsMother Then
                    blnMoreThanOnePatientPerPregnacy = True
                Else
                    strHistoryText = strHistoryText & "  This infant is the only birth noted for this pregnancy."
                    blnMoreThanOnePatientPerPregnacy = False
                End If
            Else
                strHistoryText = strHistoryText & "  Muliple births have been noted for this pregnancy.  Births from this pregnancy include:"
            End If
        Else
            strHistoryText = "This mother has multiple pregnancies noted on the database.  Pregnancies include:  "
        End If
        ' When an infant is to be added, the summary sentence is dropped and only the
        ' per-pregnancy list is returned.
        If IsNothing(InfantToBeAdded) Then
            strHistoryText = strHistoryText & vbCrLf & vbCrLf
        Else
            strHistoryText = ""
        End If

        If blnMoreThanOnePatientPerPregnacy Then
            Dim intPregNumber As Integer
            ' Numbers count down, so the first-listed pregnancy is highest. With 3 pregnancies the
            ' list reads #3, #2, #1.
            intPregNumber = NumPregnancies
            For Each row As DataRow In dtPregList.Rows
                ' For each Pregnancy ID ONLY
                strHistoryText = strHistoryText & "- Pregnancy #" & intPregNumber.ToString
                ' Infant is not Nothing here because IsMother is False, and AndAlso stops before
                ' Infant is read.
                If Not IsMother AndAlso DbInt(row("PregnancyID")) = Infant.PregnancyID Then
                    strHistoryText = strHistoryText & " - CURRENTLY ASSIGNED PREGNANCY"
                End If
                strHistoryText = strHistoryText & vbCrLf
                strInfantsForPregnancyText = InfantsForPregnacyText(DbInt(row("PregnancyID")), dtPregnancies, Infant)
                strHistoryText = strHistoryText & strInfantsForPregnancyText

                If Not IsNothing(PregnancyIDToBeAddedTo) Then
                    If DbInt(row("PregnancyID")) = DbInt(PregnancyIDToBeAddedTo) Then
                        ' Next number after the rows already listed for this pregnancy. With two
                        ' infants the added one is "3.". A pregnancy with no infant still has one
                        ' joined row, so it gets "2.".
                        Dim Number As Integer = dtPregnancies.Select("PregnancyID = " & DbInt(row("PregnancyID"))).Count + 1
                        strHistoryText = strHistoryText & "    " & ToStrISO(Number) & ". " & InfantToBeAdded & " - ADDED INFANT" & vbCrLf
                    End If
                End If

                strHistoryText = strHistoryText & vbCrLf
                intPregNumber -= 1
            Next
        End If
        Result.HistoryText = strHistoryText

        Return Result
    End Function

    ''' <summary>
    ''' Numbers the infants from 1 in the table's order. The current infant is marked instead of
    ''' showing gender, birth date and MRN. Infant may be Nothing.
    ''' </summary>
    Public Function InfantsForPregnacyText(PregnancyID As Integer, dtPregnanciesInfants As DataTable, Infant As NNMInfant) As String
        Dim strReturn As String = ""


        Dim rows() As DataRow = dtPregnanciesInfants.Select("PregnancyID = " & SQLInt(PregnancyID))

        Dim intInfantNumber As Integer = 1
        For Each rowSearched As DataRow In rows
            strReturn = strReturn & "    " & intInfantNumber.ToString & ". " & DbStr(rowSearched("FirstName")) & " " & DbStr(rowSearched("LastName"))

            If Not IsNothing(Infant) AndAlso DbInt(rowSearched("PatientID")) = Infant.PatientID Then
                strReturn = strReturn & " - CURRENT INFANT"
            Else
                strReturn = strReturn & ",  " & _
                    DbStr(rowSearched("GenderName")) & ",  " & _
                    "Born: " & ToStrISODateFmt(DbDate(rowSearched("BirthDate"))) & ",  " & _
                    "MRN: " & DbStr(rowSearched("MedicalRecordNumber"))
            End If

            strReturn = strReturn & vbCrLf
            intInfantNumber = intInfantNumber + 1
        Next

        Return strReturn
    End Function
End Module
