' Stand-in for the Windows BITS service (see Interop.vb). Jobs are kept as one file each in a folder
' under LocalApplicationData, so they outlive the process; one process at a time, the one holding the
' lock on worker.lock there, transfers them on a background thread. Only a process that lists the jobs
' (the window) does so, and it takes their notices; one that only adds jobs (the command line) never.
Imports System.Threading

Public Class BackgroundCopyManagerClass
	Implements IBackgroundCopyManager

	Friend Shared ReadOnly Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BackgroundCopyManager")
	''' <summary>
	''' Every job this process knows, by id, so each job is one object in the process. It is also the
	''' lock for all job data.
	''' </summary>
	Friend Shared ReadOnly Jobs As New Dictionary(Of String, BackgroundCopyJob)
	Private Shared m_Worker As Thread
	Private Shared m_Lock As FileStream

	Public Sub New()
		Directory.CreateDirectory(Folder)
	End Sub

	Private Shared Sub StartWorker()
		SyncLock Jobs
			If m_Worker Is Nothing Then
				m_Worker = New Thread(AddressOf Work)
				m_Worker.IsBackground = True
				m_Worker.Start()
			End If
		End SyncLock
	End Sub

	Friend Shared ReadOnly Property CurrentOwner() As String
		Get
			Return Environment.UserName
		End Get
	End Property

	Public Sub CreateJob(ByVal DisplayName As String, ByRef pJobId As Guid, ByRef ppJob As IBackgroundCopyJob) Implements IBackgroundCopyManager.CreateJob
		Dim job As New BackgroundCopyJob(Guid.NewGuid().ToString(), DisplayName)

		SyncLock Jobs
			Jobs.Add(job.Id, job)
			job.Save()
		End SyncLock
		pJobId = New Guid(job.Id)
		ppJob = job
	End Sub

	''' <summary>
	''' Flag 0 lists the current user's jobs, flag 1 every job, in the order they were made. The first
	''' list starts this process's worker.
	''' </summary>
	Public Sub EnumJobs(ByVal dwFlags As UInteger, ByRef ppenum As IEnumBackgroundCopyJobs) Implements IBackgroundCopyManager.EnumJobs
		StartWorker()
		ppenum = New ItemEnum(Scan().Where(Function(j) dwFlags = 1 OrElse j.Owner = CurrentOwner).ToList())
	End Sub

	''' <summary>
	''' Reads the folder: a job file new to this process becomes a job object, one another process
	''' changed is read again, and a job whose file is gone leaves the list.
	''' </summary>
	Friend Shared Function Scan() As List(Of BackgroundCopyJob)
		SyncLock Jobs
			Dim found As New List(Of String)
			For Each name As String In Directory.GetFiles(Folder, "*.job")
				Dim id As String = Path.GetFileNameWithoutExtension(name)
				Dim job As BackgroundCopyJob = Nothing

				If Not Jobs.TryGetValue(id, job) Then job = New BackgroundCopyJob(id, Nothing)
				Try
					job.Refresh()
				Catch ex As IOException
					Continue For
				End Try
				Jobs(id) = job
				found.Add(id)
			Next
			For Each id As String In Jobs.Keys.Except(found).ToList()
				Jobs.Remove(id)
			Next
			Return Jobs.Values.OrderBy(Function(j) j.Created).ThenBy(Function(j) j.Id).ToList()
		End SyncLock
	End Function

	''' <summary>
	''' Transfers one queued job at a time, Foreground first, then High, Normal and Low, oldest first
	''' within a priority. A job found Connecting or Transferring was left so by a process that ended
	''' mid-transfer, and starts again.
	''' </summary>
	Private Shared Sub Work()
		Do
			Try
				If m_Lock Is Nothing Then m_Lock = TakeLock()
				If m_Lock IsNot Nothing Then
					Dim job As BackgroundCopyJob = Scan().Where(Function(j) j.Active).OrderBy(Function(j) j.Priority).FirstOrDefault()
					If job IsNot Nothing Then
						job.Transfer()
						Continue Do
					End If
				End If
			Catch ex As Exception
				Trace.WriteLine(ex)
			End Try
			Thread.Sleep(250)
		Loop
	End Sub

	Private Shared Function TakeLock() As FileStream
		Dim lockFile As New FileStream(Path.Combine(Folder, "worker.lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
		Try
			lockFile.Lock(0, 1)
			Return lockFile
		Catch ex As IOException
			lockFile.Close()
			Return Nothing
		End Try
	End Function

End Class
