' Exposes fluid nutrition calculation results to COM callers as text. InitializeCalc builds a
' calculation object for the current infant and keeps it in _calc. With the nursing flowsheet
' enabled that object is an FNCalcs over the date range; otherwise it is an FNCalcsNonNursing
' built from the latest FluidNutrition row in that range. GetValue then reads that object's
' properties by a case-insensitive, dot-separated path through reflection. InitializeCalc must run
' first, and errors in either public method are prompted rather than thrown to the caller.
Imports System.Data
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
''' <summary>
''' Provides a class-based interface to set calculate and get calculated Fluid nutrition values
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class FNCalcsWrapper

    ''' <summary>
    ''' Holds either an FNCalcs or an FNCalcsNonNursing, typed Object so GetValue reflects on the
    ''' runtime type; Nothing until InitializeCalc succeeds.
    ''' </summary>
    Private _calc As Object

    ''' <summary>
    ''' Initiialize fluid nutrition calc
    ''' </summary>
    Public Sub InitializeCalc(startDateTime As DateTime, endDateTime As DateTime, WorkingWeight As Double)
        Try
            ' Cleared first so a failed re-initialization leaves no calculation from an earlier
            ' range behind.
            _calc = Nothing
            Dim infant = GetInfant()
            If infant Is Nothing Then
                Throw New InvalidOperationException("The current infant is nothing. FormWrapper.SetInfant must be called first.")
            End If

            If CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")) Then
                _calc = New FNCalcs(infant, startDateTime, endDateTime, True, WorkingWeight)
            Else
                ' Both bounds are inclusive, comparing the combined datadate + datatime value.
                Dim where As String = " and (datadate + datatime >= " & GenericADO.SQLDateTime(startDateTime, True) &
                                " and datadate + datatime <= " & GenericADO.SQLDateTime(endDateTime, True) & ") "
                ' Top 1 with descending date and time picks the most recent entry inside the
                ' range.
                Dim sql As String = "Select top 1 FluidNutrition.*, FormulaName from FluidNutrition " &
                                    " Left Join Formulas on FluidNutrition.FormulaID = Formulas.FormulaID " &
                                    " where orgid = " & GenericADO.SQLStr(infant.OrgID) &
                                    " and AdmitID = " & GenericADO.SQLInt(infant.ActiveAdmission.AdmitID) &
                                    " and PatientID = " & GenericADO.SQLInt(infant.PatientID) & where &
                                    " order by datadate desc, datatime desc "
                Dim dt As DataTable = Nothing
                ICLADO.CreateAndFillDt(sql, dt, Nothing)
                ' If no row falls in the range, Rows(0) throws, the error is prompted, and _calc
                ' stays Nothing.
                _calc = New FNCalcsNonNursing(infant, dt.Rows(0), WorkingWeight)
            End If
        Catch ex As Exception
            ' The error is prompted and not rethrown, so later GetValue calls fail because _calc
            ' is Nothing.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Get calculated value
    ''' </summary>
    ''' <param name="name">property value (Case insensitive)</param>
    Public Function GetValue(name As String) As String
        Try
            If _calc Is Nothing Then
                Throw New InvalidOperationException("InitializeCalc must be called first before calling GetValue")
            End If
            Return GetValue(_calc, name)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            ' After the prompt the caller receives Nothing instead of an exception.
            Return Nothing
        End Try
    End Function

    Private Function GetValue(obj As Object, propName As String) As String
        If obj Is Nothing Then
            Return Nothing
        End If
        ' For "A.B.C", "A" is resolved on obj here and "B.C" is resolved recursively on A's value.
        Dim propPath As String() = propName.Split("."c)
        Dim pname = propPath.First
        Dim prop = obj.GetType.GetProperty(pname, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If prop Is Nothing Then
            Throw New ArgumentException(pname & " is not a valid property.", "name")
        End If
        Dim val = prop.GetValue(obj)
        Dim ret As String = ""
        ' Scalar types are checked before path length, so "Volume.X", where Volume is a Double,
        ' returns Volume's value and ignores ".X".
        If prop.PropertyType Is GetType(String) Then
            ret = DirectCast(val, String)
        ElseIf prop.PropertyType Is GetType(Double) Then
            ret = DirectCast(val, Double).ToStrISODecimalPlaces(5, Nothing, Nothing)
        ElseIf prop.PropertyType Is GetType(Integer) Then
            ret = DirectCast(val, Integer).ToStrISO
        ElseIf prop.PropertyType Is GetType(Boolean) Then
            ret = DirectCast(val, Boolean).ToString
        ElseIf prop.PropertyType Is GetType(DateTime) Then
            ret = DirectCast(val, DateTime).ToStrISODateTimeWSecondsFmt
        ElseIf propPath.Count > 1 Then
            Dim nextPath = String.Join(".", propPath, 1, propPath.Count - 1)
            ' If the intermediate property value is Nothing, the recursive call returns Nothing.
            ret = GetValue(val, nextPath)
        Else
            ' A non-scalar property as the last path segment is rejected.
            Throw New NotSupportedException(pname & " is a not supported type (" & prop.PropertyType.FullName & ")")
        End If
        Return ret
    End Function
End Class
End Namespace
