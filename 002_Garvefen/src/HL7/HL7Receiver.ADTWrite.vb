Option Strict Off

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web.Mail.SmtpMail
Imports System.Web.Mail.MailMessage
Imports System.Web.Mail.MailAttachment
Imports System.Web.Mail.MailEncoding
Imports System.Web.Mail.MailFormat
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI.Page
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface
#Region " PUBLIC Members "


#End Region

#Region " PRIVATE Members "

#Region " ADT data "

#Region " Method - ADTWriteToDatabase "
    ''' <summary>
    ''' Adds a row to the ADTData table
    ''' </summary>
    ''' <param name="SQLStatement">The SQLStatement to be run</param>
    ''' <param name="ErrorMessage">Gets populates with the error message, if any, generated during this method.</param>
    ''' <param name="CriticalError">Set true if an error occurs that means all data needs to be cleared from the database
    ''' and the ADT file imported once the error is resolved.</param>
    ''' <returns>True if the method completes successfully, False otherwise (The ErrorMessage property needs to be checked)</returns>
    Private Function ADTWriteToDatabase(ByVal SQLStatement As String, ByRef ErrorMessage As String, _
                                        ByRef CriticalError As Boolean) As Boolean

        Dim HL7ADOAccess As New HL7ADO(Me.ConnectionString)
        ' Cleared first because the argument is ByRef and may hold a value from an earlier call.
        CriticalError = False

        Try
            Dim intTryCount As Integer = 1
            ' Up to three attempts, with no pause between them; a failed open or a failed write
            ' closes the connection before the next try, and ErrorMessage keeps only the last
            ' failure.
            Do While intTryCount <= 3
                If HL7ADOAccess.CreateAndOpenCn Is Nothing Then
                    ErrorMessage = "ERROR MESSAGE: 9" & vbNewLine & DatabaseAccessError(HL7ADOAccess.ErrorMessage)
                    HL7ADOAccess.CloseConnection()
                Else
                    If Not HL7ADOAccess.ExecNonQuery(SQLStatement, Nothing, Me.DBCommandTimeout) Then
                        ErrorMessage = "ERROR MESSAGE: 11" & vbNewLine & DatabaseAccessError("Could not write to the ADTData table.  The error was " & HL7ADOAccess.ErrorMessage)
                        HL7ADOAccess.CloseConnection()
                    Else
                        CriticalError = False
                        HL7ADOAccess.CloseConnection()
                        Return True
                    End If
                End If
                intTryCount += 1
            Loop

            ' Three ordinary failures leave CriticalError False, so the write can simply be
            ' retried later.
            Return False
        Catch ex As Exception
            ErrorMessage = "ERROR MESSAGE: 12" & vbNewLine & DatabaseAccessError("Could not write to the ADTData table.  The error was " & ex.ToString)
            ' Only an exception is critical, since the write may have partly applied; stored data
            ' must then be cleared and the file imported again.
            CriticalError = True
            HL7ADOAccess.CloseConnection()
            Return False
        End Try

    End Function
#End Region

#End Region

#End Region

#Region " PUBLIC FUNCTIONS "

#End Region

End Class
End Namespace
