' Stand-in for the Windows BITS service (see Interop.vb): one file of a job, fetched through the
' framework's WebRequest (http, https, file) into a temporary file of the job's beside its local name.
Imports System.Net

Public Class BackgroundCopyFile
	Implements IBackgroundCopyFile

	Friend RemoteName As String
	Friend LocalName As String
	''' <summary>
	''' UInt64.MaxValue while the size is not known, as with the service.
	''' </summary>
	Friend Total As ULong = ULong.MaxValue
	Friend Transferred As ULong
	Friend Completed As Boolean
	''' <summary>
	''' The server's Last-Modified time in UTC ticks, 0 where none was given.
	''' </summary>
	Friend LastModified As Long

	''' <summary>
	''' The job's own temporary file for this one.
	''' </summary>
	Friend Function TempName(ByVal jobId As String) As String
		Return LocalName & "." & jobId & ".bits.tmp"
	End Function

	Friend Sub DeleteTemp(ByVal jobId As String)
		If IO.File.Exists(TempName(jobId)) Then IO.File.Delete(TempName(jobId))
	End Sub

	''' <summary>
	''' A request for the file. A URL carrying user:password@ sends those as credentials.
	''' </summary>
	Private Function NewRequest() As WebRequest
		Dim address As New UriBuilder(RemoteName)
		Dim login As NetworkCredential = Nothing

		If address.UserName <> "" Then
			login = New NetworkCredential(Uri.UnescapeDataString(address.UserName), Uri.UnescapeDataString(address.Password))
			address.UserName = ""
			address.Password = ""
		End If
		Dim request As WebRequest = WebRequest.Create(address.Uri)
		If login IsNot Nothing Then request.Credentials = login
		Return request
	End Function

	''' <summary>
	''' Asks the server for the file's size; a server that gives none fails the job.
	''' </summary>
	Friend Sub LearnSize()
		Dim request As WebRequest = NewRequest()

		request.Method = "HEAD"
		Using response As WebResponse = request.GetResponse()
			If response.ContentLength < 0 Then Throw New WebException("No size given for " & RemoteName)
			SyncLock BackgroundCopyManagerClass.Jobs
				Total = CULng(response.ContentLength)
			End SyncLock
		End Using
	End Sub

	''' <summary>
	''' Fetches the file from its start. Returns False when the job stopped being active meanwhile.
	''' </summary>
	Friend Function Fetch(ByVal job As BackgroundCopyJob) As Boolean
		Using response As WebResponse = NewRequest().GetResponse(), source As Stream = response.GetResponseStream(), target As New FileStream(TempName(job.Id), FileMode.Create)
			SyncLock BackgroundCopyManagerClass.Jobs
				If Not job.Active Then Return False
				Transferred = 0
				If response.Headers("Last-Modified") <> "" Then LastModified = CType(response, HttpWebResponse).LastModified.ToUniversalTime().Ticks
				job.State = BG_JOB_STATE.BG_JOB_STATE_TRANSFERRING
				job.Save()
			End SyncLock

			Dim buffer(65535) As Byte
			Dim count As Integer = source.Read(buffer, 0, buffer.Length)
			Dim saved As Date = Date.UtcNow
			Do While count > 0
				target.Write(buffer, 0, count)
				SyncLock BackgroundCopyManagerClass.Jobs
					If Not job.Active Then Return False
					Transferred += CULng(count)
					' Progress is written for other processes about once a second.
					If (Date.UtcNow - saved).TotalSeconds >= 1 Then
						job.Save()
						saved = Date.UtcNow
					End If
				End SyncLock
				count = source.Read(buffer, 0, buffer.Length)
			Loop
		End Using

		SyncLock BackgroundCopyManagerClass.Jobs
			If Not job.Active Then Return False
			Total = Transferred
			Completed = True
			job.Save()
		End SyncLock
		Return True
	End Function

	Public Sub GetRemoteName(ByRef pVal As String) Implements IBackgroundCopyFile.GetRemoteName
		pVal = RemoteName
	End Sub

	Public Sub GetLocalName(ByRef pVal As String) Implements IBackgroundCopyFile.GetLocalName
		pVal = LocalName
	End Sub

	Public Sub GetProgress(ByRef pVal As _BG_FILE_PROGRESS) Implements IBackgroundCopyFile.GetProgress
		SyncLock BackgroundCopyManagerClass.Jobs
			pVal.BytesTotal = Total
			pVal.BytesTransferred = Transferred
			pVal.Completed = If(Completed, 1, 0)
		End SyncLock
	End Sub

End Class
