' Keeps a bounded, least-recently-used set of result files that share one path prefix, deleting
' the oldest file when the set grows past MaxItems. The constructor rebuilds the list from files
' on disk, then reorders it from the saved index file. cache_read and cache_write move rows
' between Collections and semicolon-separated Unicode text files, and each pass records the file
' as just used. The list is written to the index every WriteFreq uses and again on CloseCache.
Option Explicit On

Imports aqtdbinterface

Class DiskCache
	''' <summary>
	''' File paths ordered from least to most recently used; item 1 is the next to be evicted.
	''' </summary>
	Private CacheColl As Collection = New Collection()
	Private Base_File_Name, CacheIndexFileName As String
	Private MaxItems, WriteFreq, UseCounter As Int16

	Sub New(ByVal BaseFileName As String, ByVal MaxCacheItems As Int16, ByVal WriteFrequency As Int16)
		MaxItems = MaxCacheItems
		WriteFreq = WriteFrequency
		UseCounter = 0
		Base_File_Name = BaseFileName
		' The index file shares the base prefix, which is why ReadDir skips it.
		CacheIndexFileName = BaseFileName & "_index"
		' ReadIndex only moves names to the end, so files on disk but absent from the index stay
		' at the front as the oldest.
		ReadDir()
		ReadIndex()
	End Sub

	Private Sub UseFile(ByVal filename As String)
		Dim index As Int32
		Dim fnames As String
		Dim i As Int16
		Dim numcount As Int32

		index = GetFileIndex(filename)
		If index > 0 Then
			CacheColl.Remove(index)
		End If
		CacheColl.Add(filename)
		numcount = CacheColl.Count - MaxItems
		If numcount > 0 Then
			' Counting down keeps the positions still to be removed from shifting. Example:
			' MaxItems 3 and five entries gives numcount 2, removing item 2 then item 1 and
			' deleting both files.
			For i = numcount To 1 Step -1
				fnames = CacheColl.Item(i)
				CacheColl.Remove(i)
				DeleteFile(fnames)
			Next
		End If
		UseCounter = UseCounter + 1
		' With WriteFreq of zero or less the index is rewritten on every use.
		If UseCounter >= WriteFreq Then
			WriteIndex()
			UseCounter = 0
		End If
	End Sub

	Private Sub ReadIndex()
		Dim cache_coll As Collection
		Dim index As Int16
		Dim fname As String
		Try
			' A missing or unreadable index is ignored, leaving the directory order.
			cache_coll = read_file_lines(CacheIndexFileName)
			For Each fname In cache_coll
				index = GetFileIndex(fname)
				If index > 0 Then CacheColl.Remove(index)
				CacheColl.Add(fname)
			Next
			If dbug Then mod_trace("ReadCacheIndex", CacheIndexFileName, cache_coll.Count)
		Catch ex As Exception
		End Try
	End Sub

	Private Sub WriteIndex()
		save_file_coll(CacheIndexFileName, CacheColl)
		If dbug Then mod_trace("WriteCacheIndex", CacheIndexFileName, CacheColl.Count)
	End Sub

	Public Sub CloseCache()
		WriteIndex()
	End Sub

	Public Function cache_read(ByVal fname As String, ByRef querycols As Collection, ByRef errmsg As String) As Collection
		Const funcname As String = "cache_read"
		Dim coll As Collection = New Collection
		Dim t As aqttimer = New aqttimer(1)
		Dim linein As String
		Dim tempcoll As Collection
		Dim i As Int32
		Dim FH As System.IO.StreamReader = Nothing
		Dim qcol As aqtcolinfo

		querycols = New Collection
		errmsg = ""
		Try
			FH = New System.IO.StreamReader(fname, System.Text.Encoding.Unicode)
			i = 0
			Do
				linein = FH.ReadLine()
				If linein Is Nothing Then Exit Do
				i = i + 1
				tempcoll = splitup_line_coll(linein, ";", True, True, False, "", False, False, True)
				Select Case i
					Case 1
						' A first field other than aqtv10 returns an empty result without
						' recording the file as used.
						If tempcoll.Item(1) <> "aqtv10" Then
							FH.Close()
							Return coll
						End If
					Case 2
						' For Each keeps enumerating the original column list even though tempcoll
						' is reassigned inside the loop.
						For Each linein In tempcoll
							tempcoll = splitup_line_coll(linein, ":", True, True, False, "", False, False, False)
							qcol = New aqtcolinfo
							If tempcoll.Count >= 1 Then qcol.colname = tempcoll.Item(1)
							If tempcoll.Count >= 2 Then qcol.coltype = tempcoll.Item(2)
							querycols.Add(qcol)
						Next
					Case Else
						coll.Add(tempcoll)
				End Select
			Loop
		Catch ex As Exception
			If dbug Then mod_trace(funcname, ex.Message)
			errmsg = "Unable to read the cache file " & fname & " " & ex.Message
		End Try
		' Also reached after a read error, so a partly read file is still marked used; if the open
		' failed, FH is Nothing and Close raises, so UseFile is skipped.
		Try
			FH.Close()
			UseFile(fname)
			If dbug Then mod_trace(funcname, fname, "rows=" & coll.Count, t.GetElapsed)
		Catch ex As Exception
		End Try
		Return coll
	End Function

	Public Sub cache_write(ByVal fname As String, ByVal querycols As Collection, ByVal coll As Collection)
		Const funcname As String = "cache_write"
		Dim t As New aqttimer(1)
		Dim fh As System.IO.StreamWriter = Nothing
		Dim coltext As String
		Dim col As aqtcolinfo
		Dim tempcoll As Collection
		Dim i As Int32
		Dim dirExists As Boolean

		Do
			Try
				'output columns definitions at top
				fh = My.Computer.FileSystem.OpenTextFileWriter(fname, False, System.Text.Encoding.Unicode)
				coltext = "aqtv10"
				fh.WriteLine(coltext)
				coltext = ""
				For Each col In querycols
					'‘column_name’:type# + ‘;’
					coltext = coltext & """" & col.colname & """" & ":" & CType(col.coltype, String) & ";"
				Next
				fh.WriteLine(coltext)

				'output rest of data
				i = 2
				' After a full write, i is the number of lines written including both header
				' lines, and that is what the trace reports as rows.
				For Each tempcoll In coll
					fh.WriteLine(collection_tostring(tempcoll, ";", True, True))
					i = i + 1
				Next
			Catch ex As System.IO.DirectoryNotFoundException
				If Not dirExists Then
					dirExists = True
					MkDir(file_dir(fname))
				End If
				Continue Do
			Catch ex As Exception
				If dbug Then mod_trace(funcname, ex.Message)
				Exit Do
			End Try
			Exit Do
		Loop
		Try
			If Not fh Is Nothing Then
				fh.Close()
			End If
			UseFile(fname)
		Catch ex As Exception
		End Try
		If dbug Then mod_trace(funcname, fname, "rows=" & i, t.GetElapsed)
	End Sub

	Public Function GetFilename(ByVal db As AQTDatabase, ByVal queryno As Int16, ByVal parm1 As String, ByVal parm2 As String, ByVal parm3 As String) As String
		Dim FilePart As String
		FilePart = parm3
		FilePart = parm2 & IIf(FilePart <> "", "+" & FilePart, "")
		FilePart = parm1 & IIf(FilePart <> "", "+" & FilePart, "")
		' Trailing empty parms are dropped but inner ones leave a gap: queryno 5, parm1 "", parm2
		' "x", parm3 "" gives the base name followed by "+5++x".
		FilePart = queryno & IIf(FilePart <> "", "+" & FilePart, "")
		FilePart = IIf(FilePart <> "", "+" & FilePart, "")
		GetFilename = Base_File_Name & FilePart
	End Function

	''' <summary>
	''' Deletes the file but leaves its path in the list, unlike DeleteFileFromCache, which deletes
	''' only tracked files.
	''' </summary>
	Public Sub cache_delete_file(ByVal filename As String)
		DeleteFile(filename)
	End Sub

	Private Sub ReadDir()
		Dim dirinfo As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(file_dir(Base_File_Name))
		Dim fifs As System.IO.FileInfo()
		Dim fif As System.IO.FileInfo
		Dim i As Int32

		If Not dirinfo.Exists Then Exit Sub
		' Picks every file whose name starts with the base name, in the directory part of the base
		' path.
		fifs = dirinfo.GetFiles(file_fname(Base_File_Name) & "*.*")
		For i = 0 To fifs.Length - 1
			fif = fifs(i)
			If fif.FullName <> CacheIndexFileName Then
				CacheColl.Add(fif.FullName)
			End If
		Next
	End Sub

	''' <summary>
	''' Returns the 1-based position of an exact path match, or 0 when absent.
	''' </summary>
	Private Function GetFileIndex(ByVal filename As String) As Int16
		Dim fntemp As String
		Dim i, numitems As Int16

		numitems = CacheColl.Count
		For i = 1 To numitems
			fntemp = CacheColl.Item(i)
			If fntemp = filename Then
				GetFileIndex = i
				Exit Function
			End If
		Next
		GetFileIndex = 0
	End Function

	Public Sub DeleteFileFromCache(ByVal FileName As String)
		Dim index As Int16
		Try
			index = GetFileIndex(FileName)
			If index > 0 Then
				CacheColl.Remove(index)
				DeleteFile(FileName)
			End If
		Catch ex As Exception
		End Try
	End Sub
End Class
