' Copies a file that is not on the C: drive into the user's temp folder and points the caller's
' ByRef path at that copy. The copy is refreshed only when it is missing or older than the source.
' Temp names get a hash prefix so that files with the same name from different folders do not
' collide.
Imports System.IO

Module FileFunctions

	Public Sub CopyFileToLocalTemp(ByRef TFile As String)
		Try
			If File.Exists(TFile) Then
				'don't copy unless the file exists
				If Not TFile.ToLower.StartsWith("c:\") Then
					'don't copy a file already in the local folder.
					Dim tempFolder As String = IO.Path.GetTempPath
					If Directory.Exists(tempFolder) Then
						Dim tFileName As String = TempNameFor(TFile)
						tempFolder = Path.Combine(tempFolder, tFileName)
						' Skipping the copy when the temp file is at least as new as the source
						' avoids repeated network reads. A newer source always triggers an
						' overwrite.
						If (Not File.Exists(tempFolder)) OrElse (File.GetLastWriteTime(tempFolder) < File.GetLastWriteTime(TFile)) Then
							Try
								' A failed copy is ignored. The path is then switched only if an
								' earlier copy already sits in temp.
								File.Copy(TFile, tempFolder, True)
							Catch
							End Try
						End If
						If File.Exists(tempFolder) Then
							TFile = tempFolder
						End If
					End If
				End If
			End If
		Catch ex As Exception
			GenericErrorPrompt(ex, "", False, False)
		End Try
	End Sub

	Private Function TempNameFor(ByVal sourcePath As String) As String
		Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
			Dim hash As Byte() = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Path.GetFullPath(sourcePath).ToLowerInvariant()))
			' The hash covers the lowercased full path, so different spellings of one path give
			' one name. Only the first 8 hash bytes are used, which gives 16 hex characters. For
			' example, a.txt becomes 16 hex characters plus "_a.txt".
			Return BitConverter.ToString(hash, 0, 8).Replace("-", "") & "_" & Path.GetFileName(sourcePath)
		End Using
	End Function

End Module
