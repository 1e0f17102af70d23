' Reads the VON-related rows of the Settings table into properties, then checks that enough of
' them are filled in before the VON form is used. GetSettings must run first: it builds one SELECT
' over a fixed list of setting names, fills a DataSet table and maps each returned row onto a
' property by its lowercased name. ValidateVONSettings only reads those properties, so on an
' instance that was never loaded it fails at the first check, because UseVonModule starts as
' False. The loaded instance is then handed to the VON form.
Imports System.Diagnostics

Namespace NNM
Public Class NNMVONSettings
    Friend Property UseVonModule As Boolean
    Friend Property TempsInFarenheit As Boolean
    ''' <summary>
    ''' ValidateVONSettings treats a value of 100 as not entered.
    ''' </summary>
    Friend Property CenterNumber As Integer
    Friend Property Password As String
    ''' <summary>
    ''' Holds the negated stored value (see GetSettings), so a stored 6 reads here as -6.
    ''' </summary>
    Friend Property MonthsForLog As Integer
    Friend Property DatabaseName As String
    Friend Property ServerName As String
    Friend Property SearchForROPInDiags As Boolean
    Friend Property UseExpanded As Boolean
    Friend Property LoginName As String
    Friend Property ApplicationName As String
    ''' <summary>
    ''' Filled from the file version of the current process's main module, which is the host
    ''' executable rather than this class's own assembly.
    ''' </summary>
    Friend Property ApplicationVersionNumber As String
    Friend Property FlowsheetInUse As Boolean
    Friend Property SiteOrgID As String

    ''' <summary>
    ''' Returns True whenever nothing throws. If EnsureCnOpen reports False, the query is skipped
    ''' but the method still returns True, with the properties left at their type defaults (False,
    ''' 0, Nothing). Any exception is passed to GenericErrorPrompt and the result stays False.
    ''' </summary>
    Friend Function GetSettings() As Boolean
        Dim success As Boolean
        Dim SQLStr As String = ""
        Dim da As Common.DbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim cn As IDbConnection = ICLADO.GetConnection

        Try
            If EnsureCnOpen(cn, False) Then

                ' Each name is quoted through GenericADO.SQLStr and joined with OR, so one round
                ' trip returns every matching row. A name missing from the table simply yields no
                ' row, and its property keeps its default.
                SQLStr = "SELECT Setting, CurrentValue FROM Settings WHERE"
                SQLStr &= " Setting = " & GenericADO.SQLStr("UseVONModule") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONAssumeTempsInFarenheit") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONCenterNumber") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONCommonLoginPassword") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONDefaultMonthsForLog") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONeNICQDatabaseName") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONeNICQServerName") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONLicenseKey") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONSearchForROP") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONUseExpanded") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("NursingFlowSheetEnabled") & " OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("SiteOrgID") & "OR"
                SQLStr &= " Setting = " & GenericADO.SQLStr("VONeNICQCommonLoginName")

                ds = New DataSet

                ' The rows land in a table named VONSettings, which is the name the loop below
                ' reads back.
                CreateDaAndFillDs(da, cn, SQLStr, DaCommands.dacNone, True, ds, "VONSettings", Nothing, False)


                For Each dr As DataRow In ds.Tables("VONSettings").Rows
                    ' Names are compared in lower case, so the stored casing of the Setting column
                    ' does not matter. A row with no matching Case is ignored, and if one setting
                    ' comes back twice, the last row read wins.
                    Select Case dr("Setting").ToString.ToLower
                        Case "usevonmodule"
                            Me.UseVonModule = DbBool(dr("CurrentValue"))
                        Case "vonassumetempsinfarenheit"
                            Me.TempsInFarenheit = DbBool(dr("CurrentValue"))
                        Case "voncenternumber"
                            Me.CenterNumber = DbInt(dr("CurrentValue"))
                        Case "voncommonloginpassword"
                            Me.Password = DbStr(dr("CurrentValue"))
                        Case "vondefaultmonthsforlog"
                            ' Negated on load, so a stored 6 becomes -6.
                            Me.MonthsForLog = DbInt(dr("CurrentValue")) * -1
                        Case "vonenicqdatabasename"
                            Me.DatabaseName = DbStr(dr("CurrentValue"))
                        Case "vonenicqservername"
                            Me.ServerName = DbStr(dr("CurrentValue"))
                        Case "vonlicensekey"
                        Case "vonsearchforrop"
                            Me.SearchForROPInDiags = DbBool(dr("CurrentValue"))
                        Case "vonuseexpanded"
                            Me.UseExpanded = DbBool(dr("CurrentValue"))
                        Case "vonenicqcommonloginname"
                            Me.LoginName = DbStr(dr("CurrentValue"))
                        Case "nursingflowsheetenabled"
                            Me.FlowsheetInUse = DbBool(dr("CurrentValue"))
                        Case "siteorgid"
                            Me.SiteOrgID = DbStr(dr("CurrentValue"))
                    End Select
                Next

            End If


            ' Set after the database block, so it is filled even when the connection could not be
            ' opened.
            Me.ApplicationName = "NeonatalNotesManager"

            'this line/method works whether or not the applicationexception was thrown in the first
            'place or not - all it throws is a dialog but doesn't end the code
            Me.ApplicationVersionNumber = Process.GetCurrentProcess.MainModule.FileVersionInfo.FileVersion


            ' Reached only if nothing above threw.
            success = True


        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try


        Return success


    End Function



    ''' <summary>
    ''' Runs its checks in a fixed order and stops at the first one that fails, showing a single
    ''' message box that names that setting's menu path. It returns True only when every check
    ''' passes. It reads the auto-property backing fields directly. For strings, VB's = treats
    ''' Nothing as equal to "", so a setting that was never loaded fails the same check as a blank
    ''' one.
    ''' </summary>
    Friend Function ValidateVONSettings() As Boolean
        Dim Validated As Boolean = True

        If Not UseVonModule Then
            MessageBox.Show("The NNM configuration option to use the Vermont Oxford Module is turned off. You'll need to enable this before using the module. " & vbNewLine & vbNewLine & _
                            "System Administration -> Settings -> Vermont Oxford -> Use Vermont Oxford Module", "Vermont Oxford Module is not enabled")
            Validated = False
        ElseIf _CenterNumber = 100 Then
            MessageBox.Show("The VON center number in the NNM configuration was not entered correctly. You will need to update this to the correct number for your center before using the module." & vbNewLine & vbNewLine & _
                                    "System Administration -> Settings -> Vermont Oxford -> Center Number", "Vermont Oxford Center Number is Incorrect")
            Validated = False
        ElseIf _LoginName = "" Then
            MessageBox.Show("The Common Login Name in the NNM configuration was not entered correctly. You will need to enter a valid SQL user account before using the module." & vbNewLine & vbNewLine & _
                                    "System Administration -> Settings -> Vermont Oxford -> Common Login Name", "Vermont Oxford Common Login Name is blank")

            Validated = False
        ElseIf _Password = "" Then
            MessageBox.Show("The Common Login Password in the NNM configuration was not entered correctly. You will need to enter the correct password for the Common Login Name (SQL user account) before using the module." & vbNewLine & vbNewLine & _
                                    "System Administration -> Settings -> Vermont Oxford -> Common Login Password", "Vermont Oxford Common Login Password is blank")

            Validated = False
        ElseIf _ServerName = "" Then
            MessageBox.Show("The eNICQ Database Server Instance in the NNM configuration was not entered correctly. You will need to enter the correct server name and instance before using the module." & vbNewLine & vbNewLine & _
                                    "System Administration -> Settings -> Vermont Oxford -> eNICQ Database Server Instance", "Vermont Oxford eNICQ Database Server Instance is blank")

            Validated = False
        ElseIf _DatabaseName = "" Then
            MessageBox.Show("The eNICQ Database Name in the NNM configuration was not entered correctly. You will need to enter the correct database name before using the module." & vbNewLine & vbNewLine & _
                                    "System Administration -> Settings -> Vermont Oxford -> eNICQ Database Name", "Vermont Oxford eNICQ Database Name is blank")

            Validated = False
        End If
        Return Validated
    End Function
End Class
End Namespace
