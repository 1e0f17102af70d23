' Holds process-wide shared state (help file names, target application, service name, loaded
' hospitals and their XML configs, the current hospital and its manager), a check that the config
' file can be written, and a remotable relay that forwards log messages to screen subscribers.
Imports System.Windows.Forms
Imports System.Xml
Imports garvefen
Imports Garvefen.HL7

Module modGlobals
#Region "Public_Attributes"
    Public gHelpFileName As String
    Public Const fileNeodataHelp = "NeoData.chm"
    Public Const fileNNMHelp = "neonatal_notes_manager.chm"
    Public gTargetApplication As garvefenAppsEnum
    Public gServiceName As String
    Public hospitals As New isoCollection(Of Hospital)
    Public hospitalConfigs As XmlNodeList
    Public currentHospital As Hospital
    Public hManager As IHospitalManager
#End Region

    ''' <summary>
    ''' The check is an actual save, so calling it writes the config file; on failure the error text
    ''' is shown to the user and False is returned.
    ''' </summary>
    Friend Function TestConfigFilePermissions() As Boolean
        Dim errorMsg As String = ""
        If Config.SaveConfigFile(errorMsg) = False Then
            MsgBox(errorMsg)
            Return False
        Else
            Return True
        End If
    End Function


    Public Class LogEventHandler
        Inherits MarshalByRefObject
        Public Event WriteToScreen(ByVal msg As String, ByVal messageType As String, ByVal hospitalID As String)
        ''' <summary>
        ''' Raises WriteToScreen unchanged, so only subscribed handlers see the message.
        ''' </summary>
        Public Sub HandleMessage(msg As String, messageType As String, hospitalID As String)
            RaiseEvent WriteToScreen(msg, messageType, hospitalID)
        End Sub
        ''' <summary>
        ''' Returning Nothing gives the remoting lease no expiry, so a cross-AppDomain caller keeps
        ''' a live proxy for as long as the process runs.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function
    End Class
End Module
