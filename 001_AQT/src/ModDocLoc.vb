' Wraps a COM document repository for the rest of the program. Repository files are named by
' strings that start with "(DL)", followed by the repository name, its folder path and the file
' name. The dialog functions produce these names. DLInterpretFilename splits them into repository,
' path, file and local subfolder, and the save, fetch, view and exists functions then work from
' those parts. Each operation creates its own late-bound COM object through one of the
' DLGet...Object factories, returns early when that object is Nothing, and releases it in a
' Finally block. Fetched files are cached under the directory that DLGetLocalDirectory builds from
' the program options.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports aqtdbinterface

#End Region

Module ModDocLoc
	''' <summary>
	''' Mode strings that callers pass as FileMode to DLSaveFileToRepository; DLModeDef is swapped
	''' for the configured default before the Select Case, and any string not matched there,
	''' including DLModeAutoIncrement, falls to the Case Else action.
	''' </summary>
	Public Const DLModeReplace As String = "replace"
	Public Const DLModeCreateCopy As String = "createcopy"
	Public Const DLModeCreateVersion As String = "createversion"
	Public Const DLModeSkip As String = "skip"
	Public Const DLModeCancel As String = "cancel"
	Public Const DLModeAutoIncrement As String = "autoinc"
	Public Const DLModeDef As String = "default"
	Public Const DLModePrompt As String = "prompt"

	''' <summary>
	''' Each factory below creates a late-bound COM instance from its ProgID; if the type is not
	''' registered or creation throws, it reports through err_msg and returns Nothing, so every
	''' caller must test for Nothing before use.
	''' </summary>
	Private Function DLGetShellDialogsObject() As Object
		Dim sh As Object = Nothing
		Try
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSShellDialogs.cShellDialogs")
			If t Is Nothing Then
				err_msg("Cannot find type CSSShellDialogs.cShellDialogs")
				Return Nothing
			Else
				sh = Activator.CreateInstance(t)
			End If
		Catch ex As Exception
			err_msg("DllShellDialogs " & ex.Message)
		End Try
		Return sh
	End Function
	Private Function DLGetLocalFileObject() As Object
		Dim lf As Object = Nothing
		Try
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSCheckUtils.cLocalFiles")
			If t Is Nothing Then
				err_msg("Cannot find type CSSCheckUtils.cLocalFiles")
				Return Nothing
			Else
				lf = Activator.CreateInstance(t)
			End If
		Catch ex As Exception
			err_msg("DLLocalFile " & ex.Message)
		End Try
		Return lf
	End Function
	Private Function DLGetLatestVersionObject() As Object
		Dim lv As Object = Nothing
		Try
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSDBLIB.GetLatestVersion")
			If t Is Nothing Then
				err_msg("Cannot find type CSSDBLIB.GetLatestVersion")
				Return Nothing
			Else
				lv = Activator.CreateInstance(t)
			End If
		Catch ex As Exception
			err_msg("DLGetLatestVersion " & ex.Message)
		End Try
		Return lv
	End Function
	Private Function DLGetImportObject() As Object
		Dim im As Object = Nothing
		Try
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSDBLIB.Import")
			If t Is Nothing Then
				err_msg("Cannot find type CSSDBLIB.Import")
				Return Nothing
			Else
				im = Activator.CreateInstance(t)
			End If
		Catch ex As Exception
			err_msg("DLGetImport " & ex.Message)
		End Try
		Return im
	End Function
	Private Function DLGetViewObject() As Object
		Dim im As Object = Nothing
		Try
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSDBLIB.View")
			If t Is Nothing Then
				err_msg("Cannot find type CSSDBLIB.View")
				Return Nothing
			Else
				im = Activator.CreateInstance(t)
			End If
		Catch ex As Exception
			err_msg("GetViewObject " & ex.Message)
		End Try
		Return im
	End Function

	''' <summary>
	''' ReleaseComObject drops one reference on the runtime callable wrapper, while
	''' DLFinalReleaseObject below drops all of them; both do nothing for Nothing, so they can run
	''' unconditionally in Finally blocks.
	''' </summary>
	Private Sub DLDestroyObject(ByVal o As Object)
		If Not o Is Nothing Then
			System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
			o = Nothing
		End If
	End Sub
	Private Sub DLFinalReleaseObject(ByVal o As Object)
		If Not o Is Nothing Then
			System.Runtime.InteropServices.Marshal.FinalReleaseComObject(o)
			o = Nothing
		End If
	End Sub

	''' <summary>
	''' Returns the chosen folder with its repository shell prefix turned into "(DL)", so IsDLFile
	''' recognises it; returns "" on cancel or when the dialog object cannot be created, and Nothing
	''' if an exception occurs.
	''' </summary>
	Friend Function DLSelectFolder() As String
		Dim dlgsh As Object = Nothing
		Dim ret As String = ""
		Try
			dlgsh = DLGetShellDialogsObject()
			If Not dlgsh Is Nothing Then
				With dlgsh
					.ModalNewFolder = True
					.InitialPath = "::{ECB21A33-7D03-4344-96DC-BCB34AC085DB}\\VelroNo Corporation\\Documents"
					.InitialPath = ""
					.UsePreviousFolder = True
					ret = .ShowFolderBrowser
					If .cancel Then
						DLDestroyObject(dlgsh)
						Return ""
					End If
					' Only the first "Document Locator\" segment matters in practice: for example
					' "Document Locator\Repo\Docs" becomes "(DL)Repo\Docs".
					ret = Replace(ret, "Document Locator\", "(DL)")
					DLDestroyObject(dlgsh)
					Return ret
				End With
			Else
				DLDestroyObject(dlgsh)
				Return ret
			End If
		Catch ex As Exception
			DLDestroyObject(dlgsh)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' On success the result is either a "(DL)repository path\short name" string for a managed
	''' location or the plain local path; it is "" on cancel, on failure or when mustbeDLfile
	''' rejects an unmanaged file, and errmsg then says why, except on cancel.
	''' </summary>
	Friend Function DLShowOpenDialog(ByVal sfilter As String, ByVal FilterIndex As Short, ByVal mustbeDLfile As Boolean, ByRef errmsg As String) As String
		Dim dlgsh As Object = Nothing
		DLShowOpenDialog = ""
		Try
			Dim sql, ReturnViaParam, ret, errmessage As String
			ReturnViaParam = ""
			ret = ""
			errmessage = ""
			errmsg = ""

			dlgsh = DLGetShellDialogsObject()
			If dlgsh Is Nothing Then
				errmsg = "Unable to activate Document Locator"
				DLShowOpenDialog = ""
				Exit Function
			End If
			With dlgsh
				.DialogTitle = "Select Input File"
				.Filter = sfilter
				' The caller's filter index is passed to the dialog one lower than received.
				.FilterIndex = FilterIndex - 1
				.flags = 530432
				.InitialPath = "::{ECB21A33-7D03-4344-96DC-BCB34AC085DB}\\VelroNo Corporation\\Documents"
				.ShowOpenDialog()
				If .Cancel Then
					DLShowOpenDialog = ""
					Exit Function
				End If
				' The local full name is assigned first and is kept as the result only when the
				' selection is outside a managed location.
				DLShowOpenDialog = .SelectedItems(1).FullName
				If .ManagedSaveLocation Then
					DLShowOpenDialog = "(DL)" & .RepositoryPath & "\" & .SelectedItems(1).ShortName
				Else
					If mustbeDLfile Then
						errmsg = "The file that you have selected is not managed by Document Locator.  Please select another file and retry."
						DLShowOpenDialog = ""
						Exit Function
					End If
				End If
			End With
		Catch ex As Exception
			DLShowOpenDialog = ""
			errmsg = ex.Message
		Finally
			DLDestroyObject(dlgsh)
		End Try
	End Function

	''' <summary>
	''' LocalFileName always receives the dialog's local full path, while the return value carries
	''' the repository-style name for a managed location, the local path otherwise, or "" on cancel
	''' or when mustbeDLfile rejects an unmanaged file.
	''' </summary>
	Friend Function DLShowSaveDialog(ByVal sfilter As String, ByVal filterindex As Short, ByVal mustbeDLfile As Boolean, ByRef LocalFileName As String) As String
		Dim sql, ReturnViaParam, ret, FileName, errmessage, filepath As String
		ReturnViaParam = ""
		errmessage = ""
		ret = ""
		FileName = ""
		filepath = ""
		DLShowSaveDialog = ""
		LocalFileName = ""
		Dim dlgsh As Object = Nothing
		Try
			dlgsh = DLGetShellDialogsObject()
			If dlgsh Is Nothing Then
				errmsg = "Unable to activate Document Locator"
				DLShowSaveDialog = ""
				Exit Function
			End If
			With dlgsh
				.DialogTitle = "Save File To:"
				.Filter = sfilter
				.FilterIndex = filterindex - 1
				.flags = 530432
				.InitialPath = "::{ECB21A33-7D03-4344-96DC-BCB34AC085DB}\\VelroNo Corporation\\Documents"
				.ShowSaveDialog()
				If .Cancel Then Exit Function
				LocalFileName = .SelectedItems(1).FullName
				If .ManagedSaveLocation Then
					DLShowSaveDialog = "(DL)" & .RepositoryPath & "\" & .SelectedItems(1).ShortName
				ElseIf mustbeDLfile Then
					err_msg("The file that you have selected is not managed by Document Locator.  Please select another file and retry.")
				Else
					DLShowSaveDialog = .SelectedItems(1).FullName
				End If
			End With
		Catch ex As Exception
			err_msg("DLShowSaveDialog " & ex.Message)
		Finally
			DLDestroyObject(dlgsh)
		End Try
	End Function

	''' <summary>
	''' The prefix test ignores case, so "(DL)" and "(dl)" both count; a Nothing name throws.
	''' </summary>
	Friend Function IsDLFile(ByVal fname As String) As Boolean
		Return fname.ToLower.StartsWith("(dl)")
	End Function

	''' <summary>
	''' Returns "" at once when there is neither a target name nor a batch of extra files; otherwise
	''' the "(DL)" target name is split and the private overload does the upload.
	''' </summary>
	Public Function DLSaveFileToRepository(ByVal LocalFileName As String, ByVal FileMode As String, ByVal ProfileName As String, _
			ByVal RepositoryFileName As String, _
			ByVal Description As String, _
			ByVal Keywords As String, _
			ByVal Properties As String, _
			ByRef errmsg As String, _
			Optional ByVal ImportFiles As Collection = Nothing, _
			Optional ByVal stat As ToolStripStatusLabel = Nothing) _
		As String
		Dim DLRepository As String = ""
		Dim DLPath As String = ""
		Dim DLFileName As String = ""
		Dim LocalPath As String = ""

		If RepositoryFileName = "" And ImportFiles Is Nothing Then Return ""
		Call DLInterpretFilename(RepositoryFileName, DLRepository, DLPath, DLFileName, LocalPath)
		If Not stat Is Nothing Then stat.Text = "Saving " & DLFileName & " to the Document Locator repository"
		Return DLSaveFileToRepository(LocalFileName, FileMode, ProfileName, DLRepository, DLPath, DLFileName, Description, Keywords, Properties, errmsg, ImportFiles)
	End Function

	''' <summary>
	''' Worked example: "(DL)Repo\Folder\Sub\file.txt" gives DLRepository "Repo", DLPath
	''' "Repo\Folder\Sub", DLFileName "file.txt" and LocalPath "Sub\". The local subfolder drops
	''' both the repository and the first folder below it.
	''' </summary>
	Sub DLInterpretFilename(ByVal filename As String, ByRef DLRepository As String, ByRef DLPath As String, ByRef DLFileName As String, ByRef LocalPath As String)
		Dim pos1, pos2 As Integer
		DLRepository = ""
		DLPath = ""
		DLFileName = ""
		Try
			' Names without the prefix leave the three cleared outputs empty and LocalPath
			' unchanged; any exception is swallowed with the same effect.
			If Not filename.ToLower.StartsWith("(dl)") Then Exit Sub
			filename = Mid(filename, 5)
			pos1 = InStr(filename, "\")
			If pos1 > 0 Then
				DLRepository = Left(filename, pos1 - 1)
			End If
			' With no backslash at all, pos1 and pos2 are both 0, so DLPath, DLFileName and
			' LocalPath all end up empty.
			pos2 = InStrRev(filename, "\")
			If pos2 > 0 Then
				DLPath = Left(filename, pos2 - 1)
				DLFileName = Mid(filename, pos2 + 1)
			End If
			LocalPath = Mid(DLPath, pos1 + 1)
			pos1 = InStr(LocalPath, "\")
			LocalPath = Mid(LocalPath, pos1 + 1)
			If LocalPath <> "" And Not LocalPath.EndsWith("\") Then
				LocalPath = LocalPath & "\"
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Queues the single upload file and any extra files on one import object and runs one Execute
	''' for them all; success or failure is reported only through errmsg, where the repository's
	''' error descriptions are joined with spaces.
	''' </summary>
	Private Function DLSaveFileToRepository(ByVal UploadFile As String, ByVal FileMode As String, ByVal ProfileName As String, ByVal DLRepository As String, _
	  ByVal DLPath As String, ByVal DLFileName As String, ByVal Description As String, ByVal Keywords As String, ByVal Properties As String, _
	  ByRef errmsg As String, ByVal ImportFiles As Collection) As String
		Dim ShowDialog As Boolean
		Dim Errors, DocCol As Object
		Dim ImportInfo As Object = Nothing
		Dim proplist As New Collection
		ShowDialog = False
		DLSaveFileToRepository = ""
		errmsg = ""
		Try
			Dim propertysetname As String
			Dim ShowPropertyDialog, DoExtProp2 As Boolean
			Dim fld, val, n As Integer
			Dim i As Short
			Dim lin, val1, val2 As String
			Dim splres As twovals
			Dim DLFileNameDef, LocalPath, DLRepositoryDef, line, val3, val4 As String
			' Properties is a comma-separated list of name=value pairs; each pair is later split
			' at "=" and has its double quotes removed before being added to every queued file's
			' profile.
			proplist = splitup_line_coll(Properties, ",", True, False, False, "", False, False, False, False)
			ImportInfo = DLGetImportObject()
			If ImportInfo Is Nothing Then
				errmsg = "Unable to activate Document Locator"
				DLSaveFileToRepository = ""
				Exit Function
			End If
			If ImportInfo.Connect(DLRepository) Then
				ImportInfo.Clear()
				ImportInfo.DeleteImportedFiles = True
				' The default mode is resolved from options before the Select Case, so DLModeDef
				' itself never reaches Case Else.
				If FileMode = DLModeDef Then FileMode = opt.DLDefaultMode.value
				Select Case FileMode
					Case DLModeReplace
						ImportInfo.ExistingFileAction = 1
					Case DLModeCreateCopy
						ImportInfo.ExistingFileAction = 2
					Case DLModeCreateVersion
						ImportInfo.ExistingFileAction = 8
					Case DLModeSkip
						ImportInfo.ExistingFileAction = 16
					Case DLModeCancel
						ImportInfo.ExistingFileAction = 32
					Case DLModePrompt
						' Prompt mode sets no ExistingFileAction and instead passes True as the
						' second Execute argument.
						ShowDialog = True
					Case Else
						ImportInfo.ExistingFileAction = 64
				End Select
				If UploadFile <> "" Then
					DocCol = ImportInfo.Files().Add(UploadFile)
					With DocCol
						.Profile.Name = ProfileName
						.RepositoryImportPath = DLPath
						.EnableFullTextSearch = True
						.CreateNewVersionOnCheckIn = True
						.FileName = DLFileName
						.Description = Description
						.Keywords = Keywords
						For Each lin In proplist
							val1 = ""
							val2 = ""
							split_two(lin, "=", val1, val2, True)
							.Profile.Properties.Add(val1, removechar(val2, """", False), "")
						Next
					End With
				End If
				If Not ImportFiles Is Nothing Then
					' Each entry holds a local source in s1 and a "(DL)" target name in s2;
					' sources missing on disk are skipped without any error.
					For Each splres In ImportFiles
						If fileexists(splres.s1, True) Then
							DocCol = ImportInfo.Files().Add(splres.s1)
							DLFileNameDef = ""
							DLRepositoryDef = ""
							LocalPath = ""
							' DLPath is overwritten here with each extra file's own repository
							' path, while the connection stays on the repository given by the
							' caller.
							DLInterpretFilename(splres.s2, DLRepositoryDef, DLPath, DLFileNameDef, LocalPath)
							With DocCol
								.Profile.Name = ProfileName
								.RepositoryImportPath = DLPath
								.EnableFullTextSearch = True
								.CreateNewVersionOnCheckIn = True
								.FileName = DLFileNameDef
								.Description = Description
								.Keywords = Keywords
								For Each line In proplist
									val3 = ""
									val4 = ""
									split_two(line, "=", val3, val4, True)
									.Profile.Properties.Add(val3, removechar(val4, """", False), "")
								Next
							End With
						End If
					Next
				End If
				' Nothing to import, for example when every extra file was missing and no upload
				' file was given, returns "" with errmsg still empty.
				If ImportInfo.Files().count = 0 Then Return ""
				' Both interactive options are forced off in batch mode, so unattended runs show
				' neither the property dialog nor the progress box.
				ShowPropertyDialog = opt.DLPromptImportOptions.value And Not batchmode
				DoExtProp2 = opt.DLShowImportProgressBox.value And Not batchmode
				ImportInfo.PerformExtendedPropertyValidation = ShowPropertyDialog
				ImportInfo.ShowImportDialog = ShowPropertyDialog
				ImportInfo.Execute(DoExtProp2, ShowDialog)
				If ImportInfo.Errors.Count > 0 Then
					For i = 1 To ImportInfo.errors.count
						errmsg = errmsg & ImportInfo.Errors.Item(i).ErrDescription & " "
					Next
				End If
			Else
				errmsg = "Cannot connect to the Document Locator repository " & DLRepository
				DLSaveFileToRepository = ""
				Exit Function
			End If
		Catch ex As Exception
			errmsg = ex.Message
		Finally
			DLDestroyObject(ImportInfo)
		End Try
	End Function

	''' <summary>
	''' The local target folder is the repository's local directory plus the subfolder derived by
	''' DLInterpretFilename, so a fetched file lands where DLGetLocalFile expects it.
	''' </summary>
	Public Function DLGetFileFromRepository(ByVal filename As String, ByRef errmsg As String, Optional ByVal DoNotGetIfLocalFile As Boolean = False) As String
		Dim DLRepository As String = ""
		Dim DLPath As String = ""
		Dim DLFileName As String = ""
		Dim LocalPath As String = ""
		Call DLInterpretFilename(filename, DLRepository, DLPath, DLFileName, LocalPath)
		Return DLGetFileFromRepository(DLRepository, DLPath, DLFileName, DLGetLocalDirectory(DLRepository) & LocalPath, errmsg, DoNotGetIfLocalFile)
	End Function
	Private Function DLGetFileFromRepository(ByVal DLRepository As String, ByVal DLPath As String, ByVal DLfilename As String, ByVal LocalFilePath As String, ByRef errmsg As String, ByVal DoNotGetIfLocalFile As Boolean) As String
		Dim llib As Object = Nothing
		Dim LocalFileName As String = ""
		DLGetFileFromRepository = ""
		errmsg = ""
		Try
			' Adds a separator only when the folder lacks one, for example "C:\Work\Repo\Sub\"
			' plus "file.txt".
			LocalFileName = LocalFilePath & IIf(LocalFilePath.EndsWith("\"), "", "\") & DLfilename
			' With DoNotGetIfLocalFile, an existing cached copy is returned without contacting the
			' repository.
			If DoNotGetIfLocalFile Then
				If fileexists(LocalFileName, True) Then
					DLGetFileFromRepository = LocalFileName
					Exit Function
				End If
			End If
			llib = DLGetLatestVersionObject()
			If llib Is Nothing Then
				errmsg = "Unable to activate Document Locator"
				DLGetFileFromRepository = ""
				Exit Function
			End If
			If llib.Connect(DLRepository) Then
				llib.Files.Clear()
				llib.Launch = False
				llib.DisableMessageQue = True
				llib.IncludeDependantFiles = False
				llib.WriteSessionFile = False
				llib.Files.Add(DLPath & "\\" & DLfilename, 0)
				llib.WorkingPath = LocalFilePath
				llib.Execute(False, False)
				If llib.Errors.Count > 0 Then
					For i As Short = 1 To llib.Errors.Count
						errmsg = errmsg & llib.Errors(i).ErrDescription & " "
					Next
				Else
					' Setting Normal clears all file attributes, including read-only, so the
					' program can work on the fetched copy.
					System.IO.File.SetAttributes(LocalFileName, System.IO.FileAttributes.Normal)
				End If
			Else
				errmsg = "Cannot connect to the Document Locator repository " & DLRepository
			End If
			' The local path is returned even when the repository reported errors or the
			' connection failed, so callers must check errmsg as well.
			DLGetFileFromRepository = LocalFileName
		Catch ex As Exception
			errmsg = ex.Message
		Finally
			If Not llib Is Nothing Then DLDestroyObject(llib)
		End Try
	End Function

	''' <summary>
	''' Uses the local-directory option, or the default directory when that is empty, always ends it
	''' with a backslash and substitutes the repository name for "&lt;repository&gt;":
	''' "C:\Work\&lt;repository&gt;" with "Repo" gives "C:\Work\Repo\".
	''' </summary>
	Friend Function DLGetLocalDirectory(ByVal repositoryname As String) As String
		Dim a As String = Module1.opt.DLLocalDir.value
		If a = "" Then a = opt.defdir.value
		If Not a.EndsWith("\") Then a = a & "\"
		a = Replace(a, "<repository>", repositoryname)
		Return a
	End Function

	''' <summary>
	''' Computes the cache path only, without fetching: "(DL)Repo\Folder\Sub\file.txt" maps to the
	''' local directory plus "Sub\file.txt".
	''' </summary>
	Friend Function DLGetLocalFile(ByVal filename As String) As String
		Dim DLRepository As String = ""
		Dim DLPath As String = ""
		Dim DLFileName As String = ""
		Dim LocalPath As String = ""
		Dim LocalDir As String
		Call DLInterpretFilename(filename, DLRepository, DLPath, DLFileName, LocalPath)
		LocalDir = DLGetLocalDirectory(DLRepository)
		If Not LocalDir.EndsWith("\") Then LocalDir = LocalDir & "\"
		Return LocalDir & LocalPath & DLFileName
	End Function

	''' <summary>
	''' Non-repository names pass through unchanged; repository names are fetched, and "" signals
	''' failure, with the reason in errmsg and a trace line when debugging.
	''' </summary>
	Friend Function DLGetFile(ByVal fname As String, Optional ByRef errmsg As String = "") As String
		DLGetFile = fname
		errmsg = ""
		If IsDLFile(fname) Then
			Dim fn As String = DLGetFileFromRepository(fname, errmsg, False)
			If fn = "" Then
				If dbug Then mod_trace("read_file", "f: cannot get file " & fname & " from repository ", errmsg, "", "", "", "", "", "")
				DLGetFile = ""
			Else
				DLGetFile = fn
			End If
		Else
			DLGetFile = fname
		End If
	End Function

	''' <summary>
	''' Both arguments are ByRef: for a repository name the original moves into DLFilename and
	''' filename becomes its local cache path; otherwise DLFilename is cleared and filename is left
	''' alone.
	''' </summary>
	Friend Sub DLGetFileNames(ByRef filename As String, ByRef DLFilename As String)
		If IsDLFile(filename) Then
			DLFilename = filename
			filename = DLGetLocalFile(DLFilename)
		Else
			DLFilename = ""
		End If
	End Sub

	''' <summary>
	''' Opens the file through the repository's view object with Launch set, and shows any collected
	''' error text in a message box only after all COM objects are released.
	''' </summary>
	Friend Sub DLViewFile(ByVal filename As String)
		Dim DLRepository As String = ""
		Dim DLPath As String = ""
		Dim DLFileName As String = ""
		Dim disp As String = ""
		Dim LocalFileName As String = ""
		Dim view_obj, LocalFilesobj, DataDisplayInfoCol As Object
		view_obj = Nothing
		LocalFilesobj = Nothing
		DataDisplayInfoCol = Nothing
		Try
			view_obj = DLGetViewObject()
			If view_obj Is Nothing Then
				disp = "Unable to activate Document Locator"
				Exit Sub
			Else
				Call DLInterpretFilename(filename, DLRepository, DLPath, DLFileName, LocalFileName)
				If Not view_obj Is Nothing Then
					If view_obj.Connect(DLRepository) Then
						LocalFilesobj = view_obj.Files
						LocalFilesobj.Clear()
						' The added item is kept only so that it can be released in the Finally
						' block.
						DataDisplayInfoCol = LocalFilesobj.Add(DLPath & "\\" & DLFileName, 0)
						view_obj.PriorVersionView = False
						view_obj.Launch = True
						view_obj.Execute(False, False)
						Dim errs As Object = view_obj.Errors
						For i As Short = 1 To errs.Count
							disp = disp & errs(i).ErrDescription & " "
						Next
					End If
				End If
			End If
		Catch ex As Exception
			disp = ex.ToString
		Finally
			DLDestroyObject(DataDisplayInfoCol)
			DLDestroyObject(LocalFilesobj)
			DLDestroyObject(view_obj)
		End Try
		If disp <> "" Then MsgBox(disp)
	End Sub

	''' <summary>
	''' A file counts as existing when the repository returns a non-empty file ID for it; a "(DL)"
	''' name is first rewritten into the form that DLSelectFolder converts from.
	''' </summary>
	Friend Function DLFileExists(ByVal fname As String, ByRef errmsg As String) As Boolean
		Dim objInstance As Object = Nothing
		errmsg = ""
		DLFileExists = False
		Try
			If IsDLFile(fname) Then
				fname = "Document Locator\" & Mid(fname, 5)
			End If
			Dim t As System.Type = System.Type.GetTypeFromProgID("CSSDBLIB.RepositoryUtils")
			If t Is Nothing Then
				errmsg = "Cannot find type CSSDBLIB.RepositoryUtils"
				' Here the missing-type message goes to errmsg rather than err_msg, and the result
				' stays False.
				Return False
			Else
				objInstance = Activator.CreateInstance(t)
			End If
			If IsDLFile(fname) Then
				fname = "Document Locator\" & Mid(fname, 5)
			End If
			Dim FileID As String = objInstance.GetFileID(fname)
			DLFileExists = (FileID <> "")
		Catch ex As Exception
			errmsg = ex.Message
		Finally
			DLDestroyObject(objInstance)
		End Try
	End Function
End Module
