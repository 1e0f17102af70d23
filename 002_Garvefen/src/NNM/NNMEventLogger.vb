' Writes one row to the EventLog table holding the server's date and time plus the caller's user
' ID, event type and description. LogEvent needs ICLADO to have an open connection. When the table
' is absent, the write is skipped but still reported as success. Any failure goes to
' GenericErrorPrompt, so callers only ever see a Boolean.
Imports System.Text
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NNMEventLogger

    Public Function LogEvent(UserID As String, EventType As String, Description As String) As Boolean
        Try
            If ICLADO.EnsureCnOpen = True Then
                If ICLADO.TableExist("EventLog", True) Then
                    Dim sb As New StringBuilder
                    sb.AppendLine(" INSERT INTO EventLog")
                    sb.AppendLine(" ( ")
                    sb.AppendLine("   [EventDateTime], ")
                    sb.AppendLine("   [UserID], ")
                    sb.AppendLine("   [Type], ")
                    sb.AppendLine("   [Description] ")
                    sb.AppendLine(" ) ")
                    sb.AppendLine(" VALUES ")
                    sb.AppendLine(" ( ")
                    sb.AppendLine("  dbo.ISOGetDate(), ")
                    sb.AppendLine("  " & GenericADO.SQLStr(UserID) & ", ")
                    sb.AppendLine("  " & GenericADO.SQLStr(EventType) & ", ")
                    sb.AppendLine("  " & GenericADO.SQLStr(Description))
                    sb.AppendLine(" )  ")
                    Return ICLADO.ExecNonQuery(sb.ToString, ICLADO.CnGetTransaction, False, "")
                Else
                    Return True
                End If
            Else
                Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
            End If
        Catch ex As Exception
            ' An ExceptionDBUnavailable thrown above also ends up here; after the prompt,
            ' execution reaches End Function with no Return, so the caller gets False.
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

End Class
End Namespace
