Imports Garvefen
Imports Garvefen.HL7

''' <summary>
''' Callers set allowedSegments, OutputFieldName and Map before showing the dialog. They read
''' passSegment, passPosition and passIsUserDefined only when DialogResult is OK.
''' </summary>
Public Class Add_Z_Segment
    Public passSegment As String
    Public passPosition As String
    Public passIsUserDefined As Boolean = False
    Public allowedSegments As String = ""
    Public OutputFieldName As String = ""
    Public Map As HL7Map

    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click
        Dim arrPosition() As String
        Dim ElementPosition As String
        Dim oHL7FieldDef As HL7FieldDef = Nothing
        Dim DisplayFieldNames As String = Nothing


        'Validate the segment and position.

        If txtSegmentName.Text.Length <> 3 Then
            MsgBox("Segment name must be 3 characters")
            txtSegmentName.Focus()
            Exit Sub
        End If

        'Check that the target field allows Z segments
        Dim oADO As HL7ADO = New HL7ADO(currentHospital.ConnectionString)
        ' Both the database error check and the missing application field end the program, so
        ' nothing below runs with a null ApplicationField.
        Dim ApplicationField As ApplicationField = currentHospital.GetApplicationField(OutputFieldName)

        If oADO.HasError Then
            ' End terminates the whole application, not just this dialog.
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & oADO.ErrorMessage & ".  This program will now end")
            End
        End If

        If ApplicationField Is Nothing Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: appField " & OutputFieldName & "not found.  This program will now end")
            End
        End If

        Dim message As String
        Dim CheckForZ As Boolean = True

        ' An inbound map into an application field that only allows OBX drops the Z rule, so the
        ' segment must then appear in allowedSegments.
        If ApplicationField.AllowedSegments.ToString = "OBX" AndAlso Map.Direction = HL7Enumerations.MapDirection.dirInbound Then
            CheckForZ = False
        End If

        ' Names starting with Z pass without the list check, unless CheckForZ is off, in which
        ' case even Z names must be in allowedSegments.
        If Not txtSegmentName.Text.ToUpper.StartsWith("Z") OrElse CheckForZ = False Then
            message = ""
            ' This is a substring search of allowedSegments using the text as typed, not a
            ' comparison against each listed name.
            If allowedSegments.IndexOf(txtSegmentName.Text) = -1 Then
                If CheckForZ = True Then
                    message = message & "Segment name must start with Z"
                End If
                If allowedSegments.Trim <> "" Then
                    ' When the Z message was skipped, the list sentence stands alone instead of
                    ' being joined with "or".
                    If message.Trim = "" Then
                        message = message & " Segment name must be one of the following: " & allowedSegments
                    Else
                        message = message & " or be one of the following: " & allowedSegments
                    End If
                End If
                MsgBox(message)
                txtSegmentName.Focus()
                Exit Sub
            End If
        End If

        ' The stored segment is always upper case, whatever the text box holds.
        passSegment = txtSegmentName.Text.ToUpper

        'Now validate the position.  Convert it to dotted notation
        arrPosition = txtPosition.Text.Split(".")

        ' At most three dotted parts are accepted, for example "5.2.1".
        If arrPosition.Count > 3 Or arrPosition.Count = 0 Then
            MsgBox("Invalid Position")
            txtPosition.Focus()
            Exit Sub
        End If

        passPosition = ""

        For Each ElementPosition In arrPosition
            ' An empty part, as in "3." or ".2", fails IsNumeric, so every dot must sit between
            ' digits.
            If Not System.Text.RegularExpressions.Regex.IsMatch(ElementPosition, "\A[0-9]+\z") Then
                MsgBox("Invalid Position")
                txtPosition.Focus()
                Exit Sub
            End If

            ' A zero part is stored as 1, so "3.0" becomes "3.1".
            If ElementPosition = "0" Then
                ElementPosition = "1"
            End If

            If passPosition <> "" Then
                passPosition = passPosition & "." & ElementPosition

            Else
                'Outbound Mapping - MSH-11
                passPosition = ElementPosition
            End If


        Next

        'If we are here we have entered a valid position.
        'First check to see if the HL7 Field being added is defined within the HL7 Specification.  If so replace any application
        'fields that aren't actually associated with the correct version of the HL7 Specification
        If Me.HL7FieldDefReplace(oHL7FieldDef) Then
            'If we have gone through trying to replace an existing HL7 Field check whether or not the original HL7 Field being added has already
            'been mapped.  If it has we cannot use the HL7 Field that will replace it as it is already associated with an application field
            If Me.Map.Direction <> HL7Enumerations.MapDirection.dirInbound OrElse Me.Already_Mapped(DisplayFieldNames) = False Then
                'The HL7 Field exists in the correct version of the specification. The field defined by the user wasn't actually associated 
                'with the appropriate HL7 Version, but the field being used in the HL7 Specification is actually associated with the correct version of the HL7 Specification.  Advise the user of this
                MsgBox("The HL7 field that was entered (" & passSegment & " " & passPosition & ") was not found within the HL7 Specification." & vbCrLf & vbCrLf & "However, an HL7 field with the same relative position was found in the HL7 Specification (" & oHL7FieldDef.DisplaySegmentAndField & " - " & oHL7FieldDef.ElementName & "). This field will be used instead of the field provided in the text box.")
                Me.passIsUserDefined = False
                ' These overwrite the entered segment and position only after Already_Mapped has
                ' checked the entered field. Moving them above that call would check the
                ' replacement field instead.
                Me.passPosition = oHL7FieldDef.DisplayField
                Me.passSegment = oHL7FieldDef.Segment.ToUpper

                Me.DialogResult = DialogResult.OK
                Me.Close()

            Else

                'The matching HL7 Field in the specification is already used by another application field.  Advise the user of this
                MsgBox("The HL7 field that was entered (" & passSegment & " " & passPosition & ") was not found within the HL7 Specification. An HL7 field with the same relative position was found in the HL7 Specification (" & oHL7FieldDef.DisplaySegmentAndField & " - " & oHL7FieldDef.ElementName & ")." & vbCrLf & vbCrLf & "However, this field was already used with the following application field(s):" & vbCrLf & DisplayFieldNames)
                ' The outputs are cleared but the dialog stays open, so the user can correct the
                ' entry and save again.
                passPosition = ""
                passSegment = ""
                Exit Sub

            End If
        Else

            ' Outbound fields not in the specification are accepted as user defined without an
            ' already-mapped check. Inbound ones fall through to the check below and keep
            ' passIsUserDefined at its current value.
            If Me.Map.Direction = HL7Enumerations.MapDirection.dirOutbound Then
                'If the HL7 Field entered isn't defined in the HL7 Specification but it is a Z Segment field, assume it is
                'user defined and allow the user to continue
                Me.passIsUserDefined = (oHL7FieldDef Is Nothing)
                Me.DialogResult = DialogResult.OK
                Me.Close()

            Else

                If Me.Already_Mapped(DisplayFieldNames) Then
                    MsgBox("This field was already used with the following application field:" & vbCrLf & vbCrLf & DisplayFieldNames, MsgBoxStyle.Information, "Unable to Map")
                    passPosition = ""
                    passSegment = ""
                    Exit Sub
                End If

            End If

        End If


        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clearing the outputs means a caller that ignores DialogResult still reads empty values.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        passPosition = ""
        passSegment = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As System.EventArgs) Handles cmdHelp.Click
        ' An empty allowedSegments means the dialog is in Z segment mode, which selects the Z
        ' segment help topic.
        If Me.allowedSegments = "" Then
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Add_Z_Segment_Form.htm")
        Else
            Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Add_Other_Field_Form.htm")
        End If
    End Sub

    Private Sub txtSegmentName_LostFocus(sender As Object, e As System.EventArgs) Handles txtSegmentName.LostFocus
        Me.txtSegmentName.Text = Me.txtSegmentName.Text.ToUpper
    End Sub

    Private Function HL7FieldDefReplace(ByRef OUTHL7FieldDef As HL7FieldDef) As Boolean

        'This function returns a valid HL7 Field from the HL7 Specification if the HL7 Field entered by the user matches the same relative position
        'within the HL7 Specification of the appropriate version of the HL7 Specification, but the field is not associated with the correct
        'version of the HL7 Specification.  This occurs because HL7 Fields are added in two steps:
        '   - First Z Segments are added via the Map_A_Field form.  A "dummy" HL7 Field def is applied to that field until the field is added
        '       - This is done to give the user the opportunity to cancel adding a Z Segment again at this step
        '       - Until January 2007 these fields were actually added before they were validated against the HL7 Specification so the "dummy" field
        '         was not necessarily associated with the correct HL7 Version
        '   - Once invalid Z Segments are picked up they are ignored during the actual field update
        '   - Then the actual field is added in the appropriate scrolled form (OBX, PID, PV1, Other)

        Dim oHL7FieldDef As HL7FieldDef
        Dim hl7FieldDefs As isoCollection(Of HL7FieldDef)
        Dim HL7FieldDefReplaced As Boolean = False

        hl7FieldDefs = currentHospital.GetHL7FieldDefs(Me.Map.HL7Version)

        If hl7FieldDefs Is Nothing OrElse hl7FieldDefs.Count = 0 Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: HL7FieldDefs " & Me.Map.HL7Version & "not found.  This program will now end")
            End
        End If

        ' Returns True only when the lookup finds definitions but none whose DisplayField equals
        ' the entered position. An exact match means no replacement is needed.
        Dim oHL7FieldDefs As isoCollection(Of HL7FieldDef) = HL7FieldDef.FindHL7FieldDefs(hl7FieldDefs, passSegment, passPosition, False)

        For Each oHL7FieldDef In oHL7FieldDefs
            If oHL7FieldDef.DisplayField = passPosition Then
                OUTHL7FieldDef = oHL7FieldDef
                HL7FieldDefReplaced = True
                Exit For
            End If
        Next oHL7FieldDef

        'If more than one HL7 Record is returned just use the last one returned.
        If HL7FieldDefReplaced = False And oHL7FieldDefs.Count > 0 Then

            ' With several candidates the last one in the collection wins, so collection order
            ' decides the replacement.
            OUTHL7FieldDef = oHL7FieldDefs.Last

            Return True

        Else

            Return False

        End If

    End Function

    Private Function Already_Mapped(ByRef OUTDisplayFieldNames As String) As Boolean

        'This function attempts to check if the HL7 Field is already mapped in this map, regardless of which application field it is mapped to
        Dim AlreadyMapped As Boolean

        OUTDisplayFieldNames = ""

        Dim HL7MapLines As isoCollection(Of HL7MapLine) = Me.Map.FindHL7FieldsMapped(Me.passSegment, Me.passPosition)

        If HL7MapLines.Count > 0 Then

            'There are app fields in this map that are already mapped to this HL7 Field
            For Each oHL7MapLine As HL7MapLine In HL7MapLines
                ' Each name ends with a line break so the list reads one per line in the message
                ' box.
                OUTDisplayFieldNames = OUTDisplayFieldNames & oHL7MapLine.DisplayFieldName & vbCrLf
            Next

            AlreadyMapped = True

        Else

            AlreadyMapped = False

        End If

        Return AlreadyMapped

    End Function

End Class
