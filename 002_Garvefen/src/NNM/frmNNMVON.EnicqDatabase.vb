Imports System.Data.SqlClient

Imports Garvefen.NNM

Namespace NNM
Partial Friend Class frmNNMVON
    Inherits frmNNMBase


#Region "Variable Declarations"

#End Region


#Region "Functions/Subs to interface with Enicq Database"

    ''' <summary>
    ''' Returns True only when the connection opens and tblEnicqInfant is found; every failure shows
    ''' one message box and returns False.
    ''' </summary>
    Private Function OpenEnicqDatabase() As Boolean

        ' Connect to the ENICQ SQLServer database.
        Dim strError As String = "Unable to connect to the ENICQ SQL Server database:" & vbNewLine & vbNewLine & _
                        "Server: " & Settings.ServerName & vbNewLine & _
                        "Database: " & Settings.DatabaseName & vbNewLine & vbNewLine & _
                        "{0}" & vbNewLine & vbNewLine & _
                        "Consult your System Administrator or Technical Support staff for assistance."

        ' Initialize the return result to failure.
        OpenEnicqDatabase = False

        ' CnClose runs on every path, including success. Only SqlException is caught; other
        ' exceptions propagate after Finally.
        Try

            ' Define the connection string for the ENICQ SQLServer database.
            ' The tcp: prefix selects the TCP/IP network library (Mono's SqlClient takes no Network Library keyword).
            Dim strConnection As String = "Data Source=" & SQLStr("tcp:" & Settings.ServerName) & _
                                          ";Initial Catalog=" & SQLStr(Settings.DatabaseName)
            strConnection &= ";Application Name=" & SQLStr(Settings.ApplicationName)
            strConnection &= ";User ID=" & SQLStr(Settings.LoginName)
            strConnection &= ";Password=" & SQLStr(Settings.Password)
            ' Open waits up to 30 seconds before failing.
            strConnection &= ";Connection Timeout=" & SQLInt(30)

            ' Instantiate the SQL Server connection object.
            CnVO = New System.Data.SqlClient.SqlConnection(strConnection)

            ' Open the connection.
            CnVO.Open()

            ' Check if tblEnicqInfant exists.
            If Not TableExist(tblEnicqInfant, CnVO, True) Then

                ' Could not find required table in database.
                Dim strError2 As String = "The table [tblEnicqInfant] does not exist in the ENICQ database." & _
                                          "  This database might not be a valid ENICQ v6 database."
                ' {0} in strError takes the specific reason, after the server and database names.
                modMsgBox.MsgBox(String.Format(strError, strError2), MsgBoxStyle.Critical, "Error Message")

                ' Return failure.
                OpenEnicqDatabase = False
                ' Finally still runs, so CnClose is reached on this path too.
                Exit Function

            End If

            ' Return success.
            OpenEnicqDatabase = True

        Catch ex As SqlException

            ' Define the error message.
            Dim strError2 As String = ""

            ' Evaluate error number.
            Select Case ex.Number

                ' Invalid server name.
                Case 2, 17 : strError2 = "The Server Name is invalid."

                    ' Invalid database name.
                Case 4060 : strError2 = "The Database Name is invalid."

                    ' Invalid logon name or password.
                Case 18456 : strError2 = "The User Name or Password is invalid."

                ' Unlisted error numbers keep the driver message plus its number.
                Case Else : strError2 = ex.Message & "  (" & ex.Number & ")"

            End Select

            ' Display error message.
            modMsgBox.MsgBox(String.Format(strError, strError2), MsgBoxStyle.Critical, "Error Message")

            ' Error opening ENICQ database.
            OpenEnicqDatabase = False

        Finally

            ' Close the SQL Server connection.
            CnClose(CnVO)

        End Try

    End Function

#End Region


End Class
End Namespace
