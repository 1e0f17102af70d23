Imports System.IO
Imports System.Windows.Forms
Imports System.Diagnostics.FileVersionInfo

Module modNNMUpdater

    ''' <summary>
    ''' Check Versions of two files to see if the install files have a greater version than the installed files
    ''' </summary>
    ''' <returns>True if install files have higher versions, False if they are the same, or if the install file couldn't be read</returns>
    ''' <remarks>Older version update database prevent new update from recording
    ''' This will check to see if the new files have a great version than what's installed. </remarks>
    Public Function CheckForApplicationUpgrade(UpdateFolderPath As String) As Boolean

        ' Installed files are read from the folder of the running executable.
        Dim currentFolder As String = Application.StartupPath


        '--If update has the same version, do nothing
        '--Check the version.txt file - this file is reliable
        Try
            ' The two texts are compared exactly, so any difference, not only a higher version,
            ' returns True. If either file can't be read, the exception is ignored and the
            ' executable versions are compared instead.
            Dim installerServerVersion As String = File.ReadAllText(Path.Combine(UpdateFolderPath, "versionData.txt"))
            Dim installerLocalVersion As String = File.ReadAllText(Path.Combine(currentFolder, "versionData.txt"))
            If installerServerVersion = installerLocalVersion Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception

        End Try

        '--Try getting the executable, 
        Dim InstallerExecutable As FileVersionInfo
        Dim LocalExecutable As FileVersionInfo

        Try
            ' If the executable is missing in either folder, the result is False. Other exceptions
            ' reach the caller.
            InstallerExecutable = GetVersionInfo(Path.Combine(UpdateFolderPath, "DNANotes.exe"))
            LocalExecutable = GetVersionInfo(Path.Combine(currentFolder, "DNANotes.exe"))
        Catch ex As FileNotFoundException
            Return False
        End Try


        '--If executable version is different, return true;
        '--This is the most reliable way to tell if there is different installer;
        If InstallerExecutable.FileVersion <> LocalExecutable.FileVersion Then Return True

        '--Check to see if the class libary dll is different;
        Try
            ' The library is compared only when the executable versions match.
            InstallerExecutable = GetVersionInfo(Path.Combine(UpdateFolderPath, "ElroVo.dll"))
            LocalExecutable = GetVersionInfo(Path.Combine(currentFolder, "ElroVo.dll"))
        Catch ex As FileNotFoundException
            Return False
        End Try


        ' This is also a plain inequality, so a lower version in the update folder returns True as
        ' well.
        If InstallerExecutable.FileVersion <> LocalExecutable.FileVersion Then Return True

        Return False


    End Function

End Module
