' Stand-in for the Windows BITS service (see Interop.vb): one download job, kept in its own file.

Public Class BackgroundCopyJob
	Implements IBackgroundCopyJob

	Friend ReadOnly Id As String
	Friend DisplayName As String
	Friend Owner As String = BackgroundCopyManagerClass.CurrentOwner
	''' <summary>
	''' A new job starts Suspended, as the service's do.
	''' </summary>
	Friend State As BG_JOB_STATE = BG_JOB_STATE.BG_JOB_STATE_SUSPENDED
	Friend Priority As BG_JOB_PRIORITY = BG_JOB_PRIORITY.BG_JOB_PRIORITY_NORMAL
	Friend Created As Long = Date.UtcNow.Ticks
	Friend Files As New List(Of BackgroundCopyFile)
	Private m_Callback As IBackgroundCopyCallback
	Private m_Stamp As Date

	Friend Sub New(ByVal jobId As String, ByVal name As String)
		Id = jobId
		DisplayName = name
	End Sub

	Private ReadOnly Property FileName() As String
		Get
			Return Path.Combine(BackgroundCopyManagerClass.Folder, Id & ".job")
		End Get
	End Property

	''' <summary>
	''' Queued, Connecting or Transferring: waiting for the worker or in its hands.
	''' </summary>
	Friend ReadOnly Property Active() As Boolean
		Get
			Return State <= BG_JOB_STATE.BG_JOB_STATE_TRANSFERRING
		End Get
	End Property

	''' <summary>
	''' Writes the job to its file, through a temporary file so that another process never reads half
	''' of it. A job that has left the list is not written again.
	''' </summary>
	Friend Sub Save()
		If State >= BG_JOB_STATE.BG_JOB_STATE_ACKNOWLEDGED Then Return
		Dim lines As New List(Of String) From {DisplayName, Owner, CInt(State), CInt(Priority), Created}
		For Each file As BackgroundCopyFile In Files
			lines.Add(String.Join(vbTab, file.RemoteName, file.LocalName, file.Total, file.Transferred, file.Completed, file.LastModified))
		Next
		IO.File.WriteAllLines(FileName & ".tmp", lines)
		If IO.File.Exists(FileName) Then
			IO.File.Replace(FileName & ".tmp", FileName, Nothing)
		Else
			IO.File.Move(FileName & ".tmp", FileName)
		End If
		m_Stamp = IO.File.GetLastWriteTimeUtc(FileName)
	End Sub

	''' <summary>
	''' Reads the job's file again when another process has written it since.
	''' </summary>
	Friend Sub Refresh()
		Dim stamp As Date = IO.File.GetLastWriteTimeUtc(FileName)
		If stamp = m_Stamp Then Return
		Dim lines() As String = IO.File.ReadAllLines(FileName)
		DisplayName = lines(0)
		Owner = lines(1)
		State = CInt(lines(2))
		Priority = CInt(lines(3))
		Created = CLng(lines(4))
		For i As Integer = 5 To lines.Length - 1
			If Files.Count < i - 4 Then Files.Add(New BackgroundCopyFile)
			Dim parts() As String = lines(i).Split(vbTab)
			With Files(i - 5)
				.RemoteName = parts(0)
				.LocalName = parts(1)
				.Total = CULng(parts(2))
				.Transferred = CULng(parts(3))
				.Completed = CBool(parts(4))
				.LastModified = CLng(parts(5))
			End With
		Next
		m_Stamp = stamp
	End Sub

	''' <summary>
	''' Learns the size of every file not yet done, then fetches them one after the other. Stops when
	''' the job is suspended or cancelled meanwhile; a failure puts the job in the Error state, but the
	''' end of the process leaves it active for the next worker. The callback is called from this, the
	''' worker's, thread.
	''' </summary>
	Friend Sub Transfer()
		If Not Reach(BG_JOB_STATE.BG_JOB_STATE_CONNECTING) Then Return
		Try
			For Each file As BackgroundCopyFile In Files.ToArray()
				If Not file.Completed Then file.LearnSize()
			Next
			For Each file As BackgroundCopyFile In Files.ToArray()
				If Not file.Completed AndAlso Not file.Fetch(Me) Then Return
			Next
		Catch ex As Exception When (Threading.Thread.CurrentThread.ThreadState And Threading.ThreadState.AbortRequested) = 0
			If Reach(BG_JOB_STATE.BG_JOB_STATE_ERROR) AndAlso m_Callback IsNot Nothing Then m_Callback.JobError(Me)
			Return
		End Try
		If Reach(BG_JOB_STATE.BG_JOB_STATE_TRANSFERRED) AndAlso m_Callback IsNot Nothing Then m_Callback.JobTransferred(Me)
	End Sub

	''' <summary>
	''' Puts the job in the given state and saves it, unless it was suspended or cancelled meanwhile.
	''' </summary>
	Private Function Reach(ByVal newState As BG_JOB_STATE) As Boolean
		SyncLock BackgroundCopyManagerClass.Jobs
			If Not Active Then Return False
			State = newState
			Save()
		End SyncLock
		Return True
	End Function

	Private Sub Change(ByVal action As Action)
		SyncLock BackgroundCopyManagerClass.Jobs
			action()
			Save()
		End SyncLock
	End Sub

	''' <summary>
	''' The job leaves the list: its file is deleted.
	''' </summary>
	Private Sub Leave(ByVal finalState As BG_JOB_STATE)
		SyncLock BackgroundCopyManagerClass.Jobs
			State = finalState
			IO.File.Delete(FileName)
			BackgroundCopyManagerClass.Jobs.Remove(Id)
		End SyncLock
	End Sub

	Public Sub AddFile(ByVal RemoteUrl As String, ByVal LocalName As String) Implements IBackgroundCopyJob.AddFile
		Change(Sub() Files.Add(New BackgroundCopyFile With {.RemoteName = RemoteUrl, .LocalName = LocalName}))
	End Sub

	Public Sub EnumFiles(ByRef pEnum As IEnumBackgroundCopyFiles) Implements IBackgroundCopyJob.EnumFiles
		SyncLock BackgroundCopyManagerClass.Jobs
			pEnum = New ItemEnum(Files.ToList())
		End SyncLock
	End Sub

	''' <summary>
	''' An ongoing transfer stops; resuming starts that file again.
	''' </summary>
	Public Sub Suspend() Implements IBackgroundCopyJob.Suspend
		Change(Sub() If Active OrElse State = BG_JOB_STATE.BG_JOB_STATE_ERROR OrElse State = BG_JOB_STATE.BG_JOB_STATE_TRANSIENT_ERROR Then State = BG_JOB_STATE.BG_JOB_STATE_SUSPENDED)
	End Sub

	''' <summary>
	''' Queues a suspended job, and tries a failed one again.
	''' </summary>
	Public Sub [Resume]() Implements IBackgroundCopyJob.Resume
		Change(Sub() If State >= BG_JOB_STATE.BG_JOB_STATE_SUSPENDED AndAlso State <= BG_JOB_STATE.BG_JOB_STATE_TRANSIENT_ERROR Then State = BG_JOB_STATE.BG_JOB_STATE_QUEUED)
	End Sub

	''' <summary>
	''' Deletes the temporary files, and the job leaves the list.
	''' </summary>
	Public Sub Cancel() Implements IBackgroundCopyJob.Cancel
		SyncLock BackgroundCopyManagerClass.Jobs
			For Each file As BackgroundCopyFile In Files
				file.DeleteTemp(Id)
			Next
			Leave(BG_JOB_STATE.BG_JOB_STATE_CANCELLED)
		End SyncLock
	End Sub

	''' <summary>
	''' Gives each transferred file its local name, with the server's time where one was given; the
	''' rest are dropped, and the job leaves the list.
	''' </summary>
	Public Sub Complete() Implements IBackgroundCopyJob.Complete
		SyncLock BackgroundCopyManagerClass.Jobs
			For Each file As BackgroundCopyFile In Files
				If file.Completed Then
					If IO.File.Exists(file.LocalName) Then IO.File.Delete(file.LocalName)
					IO.File.Move(file.TempName(Id), file.LocalName)
					If file.LastModified <> 0 Then IO.File.SetLastWriteTimeUtc(file.LocalName, New Date(file.LastModified, DateTimeKind.Utc))
				Else
					file.DeleteTemp(Id)
				End If
			Next
			Leave(BG_JOB_STATE.BG_JOB_STATE_ACKNOWLEDGED)
		End SyncLock
	End Sub

	Public Sub GetProgress(ByRef pVal As _BG_JOB_PROGRESS) Implements IBackgroundCopyJob.GetProgress
		SyncLock BackgroundCopyManagerClass.Jobs
			pVal = New _BG_JOB_PROGRESS
			For Each file As BackgroundCopyFile In Files
				' One file of unknown size makes the job's size unknown.
				If file.Total = ULong.MaxValue Then pVal.BytesTotal = ULong.MaxValue
				If pVal.BytesTotal <> ULong.MaxValue Then pVal.BytesTotal += file.Total
				pVal.BytesTransferred += file.Transferred
			Next
		End SyncLock
	End Sub

	Public Sub GetTimes(ByRef pVal As _BG_JOB_TIMES) Implements IBackgroundCopyJob.GetTimes
		Dim fileTime As Long = New Date(Created, DateTimeKind.Utc).ToFileTimeUtc()
		pVal.CreationTime.dwLowDateTime = CUInt(fileTime And &HFFFFFFFFL)
		pVal.CreationTime.dwHighDateTime = CUInt(fileTime >> 32)
	End Sub

	Public Sub GetState(ByRef pVal As BG_JOB_STATE) Implements IBackgroundCopyJob.GetState
		pVal = State
	End Sub

	Public Sub GetOwner(ByRef pVal As String) Implements IBackgroundCopyJob.GetOwner
		pVal = Owner
	End Sub

	Public Sub SetDisplayName(ByVal Val As String) Implements IBackgroundCopyJob.SetDisplayName
		Change(Sub() DisplayName = Val)
	End Sub

	Public Sub GetDisplayName(ByRef pVal As String) Implements IBackgroundCopyJob.GetDisplayName
		pVal = DisplayName
	End Sub

	Public Sub SetPriority(ByVal Val As BG_JOB_PRIORITY) Implements IBackgroundCopyJob.SetPriority
		Change(Sub() Priority = Val)
	End Sub

	Public Sub GetPriority(ByRef pVal As BG_JOB_PRIORITY) Implements IBackgroundCopyJob.GetPriority
		pVal = Priority
	End Sub

	Public Sub SetNotifyInterface(ByVal Val As Object) Implements IBackgroundCopyJob.SetNotifyInterface
		m_Callback = Val
	End Sub

End Class
