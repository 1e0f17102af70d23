' Looks up named configuration settings. It uses an unmanaged callback when a host has registered
' one, and otherwise reads a Settings table that is loaded once and cached in shared state.
' SetConfigItemCallback must run before NNMConfigItem for the callback to be used.
' ClearCachedConfiguration drops the cached table so the next DBValue reloads it.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices
Namespace NNM
Public Class NNMConfig

    Public Delegate Function ConfigItemFunctionDelegate(<MarshalAs(UnmanagedType.TBStr)> ByVal Name As String) _
        As <MarshalAs(UnmanagedType.TBStr)> String

    Private Enum cfgAttributes
        None = 0
        Password = 1
    End Enum

    Private Shared _ConfigItemViaVB6 As ConfigItemFunctionDelegate

    Private Shared DBValueLock As Object = New Object
    Private Shared Property DtSettings As DataTable = Nothing

    ''' <summary>
    ''' The integer is widened to IntPtr and wrapped as a delegate; if this fails, the error is
    ''' reported and any earlier callback stays in place.
    ''' </summary>
    Public Shared Sub SetConfigItemCallback(ByVal value As Integer)
        Try
            _ConfigItemViaVB6 = CType(Marshal.GetDelegateForFunctionPointer(CType(value, IntPtr), GetType(ConfigItemFunctionDelegate)), ConfigItemFunctionDelegate)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Shared Sub ClearCachedConfiguration()
        DtSettings = Nothing
        InterfaceDocTypesCache.ClearCodes()
    End Sub

    Public Shared Function NNMConfigItem(ByVal Name As String) As String
        ' A registered callback always takes precedence over the table.
        If _ConfigItemViaVB6 IsNot Nothing Then
            Return _ConfigItemViaVB6(Name)
        Else
            Return DBValue(Name)

        End If
    End Function
    Public Shared Function DBValue(ByVal Name As String) As String

        ' The unlocked read skips the lock once the table is loaded, and the second read inside
        ' the lock stops two threads from both querying.
        Dim dt As DataTable = DtSettings
        If dt Is Nothing Then
            SyncLock (DBValueLock)
                dt = DtSettings
                If dt Is Nothing Then
                    If EnsureCnOpen() Then
                        Dim sql As String = "Select Setting, CurrentValue, Attributes from Settings"
                        CreateAndFillDt(sql, dt, True, CnGetTransaction())
                        DtSettings = dt
                    Else
                        Throw New ExceptionDBUnavailable(GetConnection())
                    End If
                End If
            End SyncLock
        End If

        ' Rows.Find searches by the table's primary key, so the filled table must have one.
        Dim RowSetting As DataRow = dt.Rows.Find(Name)


        If RowSetting IsNot Nothing Then
            Dim val As String = DbStr(RowSetting("CurrentValue"))

            ' Attributes is a bit field, so a value of 3 masked with 1 gives 1 and marks the
            ' setting as a password.
            If (DbInt(RowSetting("Attributes")) And cfgAttributes.Password) <> 0 Then
                If InStr(Process.GetCurrentProcess.ProcessName, "nnmdriver", CompareMethod.Text) > 0 Then   'OK Run nnmdriver for dev purposes only
                    Return InputBox("The " & Name & " setting is encrypted." & vbCrLf & vbCrLf & "Enter the value you wish to use:", "Enter Value For " & Name, "jabberwocky")
                Else
                    Throw New NotImplementedException(Name & " setting is encrypted and cannot be decrypted.")
                End If
            Else
                Return val
            End If
        Else
            ' An unknown name raises an error instead of returning an empty value.
            Throw New ArgumentException(Name & " is not within the settings table.  Either the setting name is wrong or it must be initialized first before using.")
        End If


    End Function


End Class


End Namespace
