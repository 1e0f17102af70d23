' Holds one shared selected infant for the whole process and lets callers select, query and clear
' it. SetInfant builds or reuses the infant, and a different patient can only be set after
' ClearInfant. The admission setters act on that stored infant, so one must be set first.
' ShowDialog shows forms modally, except in debug mode, where it shows them modeless.
Imports System.Runtime.InteropServices
Imports IsoFw.StdLib

Namespace NNM.FormWrapperOnly
<ClassInterface(ClassInterfaceType.None)>
Public Module modFormWrapper

#Region " Declarations "
 ' Used to hold the currently selected NNM Infant
 Private _infant As NNMInfant
#End Region

#Region " Set / Get / Clear "
 Public Sub SetInfant(ByVal infant As NNMInfant)
  If infant Is Nothing Then
   Throw New ArgumentNullException("infant")
  End If

  _infant = infant
  Call modError.SetCurrentNNMInfantID(_infant.PatientID)
 End Sub

 ''' <summary>
 ''' Errors are reported through GenericErrorPrompt and not rethrown, so a failed call leaves
 ''' _infant unchanged. Unlike the overload above, this one does not call SetCurrentNNMInfantID.
 ''' </summary>
 Public Sub SetInfant(ByVal NNMPatientID As Int32, ByVal CreatedInRoutine As String)
  Try
   If String.IsNullOrEmpty(CreatedInRoutine) Then
                Throw New ArgumentException("CreatedInRoutine must have a value.", "CreatedInRoutine")
   End If

   If NNMPatientID < 1 Then
                Throw New ArgumentException("NNMPatientID must be a valid PatientID (greater than 0). " & "NNMPatientID: " & NNMPatientID & "  " & "CreatedInRoutine: " & CreatedInRoutine, "NNMPatientID")
   End If

   ' Example: with patient 12 set, SetInfant(12, ...) keeps the existing object, while
   ' SetInfant(15, ...) raises the not-cleared error.
   If Not _infant Is Nothing Then
    ' Infant already exists, possibly created by another routine.
                If _infant.PatientID <> NNMPatientID Then
                    Throw New Exception("Infant not cleared before setting again. " & "The existing infant was created by " & _infant.CreatedInProgramRoutine & ". " & "The infant was attempted to be recreated by " & CreatedInRoutine & ".")
                Else
                    ' the infant is already set to the patient passed in, so
                    ' no point in recreating them and throwing exeptions.  Just
                    ' use the one we're currently using.
                    Exit Sub
    End If
   End If

            _infant = New NNMInfant(NNMConfig.NNMConfigItem("SiteOrgID"), NNMPatientID, CreatedInRoutine)
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Sub

 ''' <summary>
 ''' Needs an infant to be set first; if _infant is Nothing, this throws a NullReferenceException
 ''' that nothing here catches.
 ''' </summary>
 Public Sub SetActiveAdmissionByDate(ByVal WorkingDate As Date)
  _infant.ActiveAdmission = _infant.AdmissionAsOf(WorkingDate)
 End Sub

 Public Sub SetActiveAdmissionByID(ByVal AdmitID As Int32)
  _infant.ActiveAdmission = _infant.Admissions.AdmissionById(AdmitID)
 End Sub

 Public Function GetInfant() As NNMInfant
  GetInfant = _infant
 End Function

 Public Sub ClearInfant()
  Try
   If Not _infant Is Nothing Then
    Call _infant.CleanUp()
    _infant = Nothing
   End If
  Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
  End Try
 End Sub

#End Region

#Region " ShowDialog "
 Public Function ShowDialog(ByVal frm As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
  If UseDebugMode() Then
   Call modMsgBox.MsgBox("This form will be displayed modeless.", MsgBoxStyle.OkOnly, "DEBUG MODE ON")
   Call frm.Show()
   ' Show returns at once, so this is the form's current DialogResult, not the user's choice.
   ShowDialog = frm.DialogResult
  Else
   ShowDialog = frm.ShowDialog()
  End If
 End Function

    Private Function UseDebugMode() As Boolean
        ' The config file is read only when the process name contains "vb6", compared without
        ' regard to case; any error while reading it means False.
        If InStr(Process.GetCurrentProcess.ProcessName, "vb6", CompareMethod.Text) > 0 Then
            Try
                Dim UserConfig As New NNMWorkstationConfigFile(False)
                UseDebugMode = DbBool(UserConfig("VB6DebugMode"))
            Catch ex As Exception
                UseDebugMode = False
            Finally
            End Try
        Else
            UseDebugMode = False
        End If
    End Function

#End Region

End Module
End Namespace
