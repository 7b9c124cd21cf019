' Stand-in for the Windows BITS service and the interop of its type library (BackgroundCopyManager).
' This file mirrors the interop's names and signatures, with only the members the program calls;
' BackgroundCopyManagerClass.vb, BackgroundCopyJob.vb and BackgroundCopyFile.vb do the service's work.

Public Enum BG_JOB_STATE
	BG_JOB_STATE_QUEUED
	BG_JOB_STATE_CONNECTING
	BG_JOB_STATE_TRANSFERRING
	BG_JOB_STATE_SUSPENDED
	BG_JOB_STATE_ERROR
	BG_JOB_STATE_TRANSIENT_ERROR
	BG_JOB_STATE_TRANSFERRED
	BG_JOB_STATE_ACKNOWLEDGED
	BG_JOB_STATE_CANCELLED
End Enum

Public Enum BG_JOB_PRIORITY
	BG_JOB_PRIORITY_FOREGROUND
	BG_JOB_PRIORITY_HIGH
	BG_JOB_PRIORITY_NORMAL
	BG_JOB_PRIORITY_LOW
End Enum

Public Structure _BG_FILE_PROGRESS
	Public BytesTotal As ULong
	Public BytesTransferred As ULong
	Public Completed As Integer
End Structure

''' <summary>
''' The service's structure also carries FilesTotal and FilesTransferred; this one holds only the
''' byte counts.
''' </summary>
Public Structure _BG_JOB_PROGRESS
	Public BytesTotal As ULong
	Public BytesTransferred As ULong
End Structure

Public Structure _FILETIME
	Public dwLowDateTime As UInteger
	Public dwHighDateTime As UInteger
End Structure

''' <summary>
''' The service's structure also holds ModificationTime and TransferCompletionTime; this one holds
''' only CreationTime.
''' </summary>
Public Structure _BG_JOB_TIMES
	Public CreationTime As _FILETIME
End Structure

Public Interface IBackgroundCopyManager
	Sub CreateJob(ByVal DisplayName As String, ByRef pJobId As Guid, ByRef ppJob As IBackgroundCopyJob)
	Sub EnumJobs(ByVal dwFlags As UInteger, ByRef ppenum As IEnumBackgroundCopyJobs)
End Interface

Public Interface IBackgroundCopyJob
	Sub AddFile(ByVal RemoteUrl As String, ByVal LocalName As String)
	Sub EnumFiles(ByRef pEnum As IEnumBackgroundCopyFiles)
	Sub Suspend()
	Sub [Resume]()
	Sub Cancel()
	Sub Complete()
	Sub GetProgress(ByRef pVal As _BG_JOB_PROGRESS)
	Sub GetTimes(ByRef pVal As _BG_JOB_TIMES)
	Sub GetState(ByRef pVal As BG_JOB_STATE)
	Sub GetOwner(ByRef pVal As String)
	Sub SetDisplayName(ByVal Val As String)
	Sub GetDisplayName(ByRef pVal As String)
	Sub SetPriority(ByVal Val As BG_JOB_PRIORITY)
	Sub GetPriority(ByRef pVal As BG_JOB_PRIORITY)
	Sub SetNotifyInterface(ByVal Val As Object)
End Interface

Public Interface IBackgroundCopyFile
	Sub GetRemoteName(ByRef pVal As String)
	Sub GetLocalName(ByRef pVal As String)
	Sub GetProgress(ByRef pVal As _BG_FILE_PROGRESS)
End Interface

Public Interface IEnumBackgroundCopyJobs
	Sub [Next](ByVal celt As UInteger, ByRef rgelt As IBackgroundCopyJob, ByRef pceltFetched As UInteger)
End Interface

Public Interface IEnumBackgroundCopyFiles
	Sub [Next](ByVal celt As UInteger, ByRef rgelt As IBackgroundCopyFile, ByRef pceltFetched As UInteger)
End Interface

Public Interface IBackgroundCopyCallback
	Sub JobTransferred(ByVal pJob As IBackgroundCopyJob)
	Sub JobError(ByVal pJob As IBackgroundCopyJob)
End Interface

''' <summary>
''' Hands out the items of a list one at a time, for both kinds of enumeration.
''' </summary>
Friend Class ItemEnum
	Implements IEnumBackgroundCopyJobs, IEnumBackgroundCopyFiles

	Private m_Items As IList
	Private m_Next As Integer

	Public Sub New(ByVal items As IList)
		m_Items = items
	End Sub

	Private Sub NextJob(ByVal celt As UInteger, ByRef rgelt As IBackgroundCopyJob, ByRef pceltFetched As UInteger) Implements IEnumBackgroundCopyJobs.Next
		rgelt = Take(pceltFetched)
	End Sub

	Private Sub NextFile(ByVal celt As UInteger, ByRef rgelt As IBackgroundCopyFile, ByRef pceltFetched As UInteger) Implements IEnumBackgroundCopyFiles.Next
		rgelt = Take(pceltFetched)
	End Sub

	''' <summary>
	''' Gives at most one item per call whatever celt asks, unlike the service's Next, which hands
	''' out up to celt.
	''' </summary>
	Private Function Take(ByRef fetched As UInteger) As Object
		If m_Next >= m_Items.Count Then
			fetched = 0
			Return Nothing
		End If
		fetched = 1
		m_Next += 1
		Return m_Items(m_Next - 1)
	End Function

End Class
