Imports BackgroundCopyManager

Namespace BITS

''' <summary>
''' One job of the service. Every property asks the service again, so read it again to refresh.
''' </summary>
Public Class Job

	Private m_Job As IBackgroundCopyJob

	Friend Sub New(ByVal copyJob As IBackgroundCopyJob)
		m_Job = copyJob
	End Sub

	''' <summary>
	''' JobEvents.AddJob reaches the service's job through this property to register itself for the
	''' job's notices.
	''' </summary>
	Friend ReadOnly Property CopyJob() As IBackgroundCopyJob

		Get
			Return m_Job
		End Get

	End Property

	Public Property DisplayName() As String

		Get
			Dim Name As String

			m_Job.GetDisplayName(Name)
			Return Name
		End Get
		Set(ByVal Value As String)
			m_Job.SetDisplayName(Value)
		End Set

	End Property

	Public ReadOnly Property State() As JobState

		Get
			Dim jobState As BG_JOB_STATE

			m_Job.GetState(jobState)
			' The cast works by number, because JobState lists the service's states in the same
			' order: BG_JOB_STATE_SUSPENDED (3) becomes JobState.Suspended (3).
			Return CType(jobState, JobState)
		End Get

	End Property

	Public Property Priority() As JobPriority

		Get
			Dim jobPriority As BG_JOB_PRIORITY

			m_Job.GetPriority(jobPriority)
			' JobPriority follows the service's order too, so Foreground 0 to Low 3 map across
			' both ways.
			Return CType(jobPriority, JobPriority)
		End Get
		Set(ByVal Value As JobPriority)
			m_Job.SetPriority(CType(Value, BG_JOB_PRIORITY))
		End Set

	End Property

	Public ReadOnly Property Progress() As JobProgress

		Get
			Dim prog As _BG_JOB_PROGRESS

			m_Job.GetProgress(prog)
			Return New JobProgress(prog)
		End Get

	End Property

	Public ReadOnly Property Files() As List(Of BITSFile)

		Get
			Dim jobFiles As IEnumBackgroundCopyFiles
			Dim oneFile As IBackgroundCopyFile
			Dim fetched As UInteger
			Dim list As New List(Of BITSFile)

			m_Job.EnumFiles(jobFiles)
			' Files are asked for one at a time; the loop ends at the first call that fetches
			' none, so a job with no files gives an empty list.
			jobFiles.Next(1, oneFile, fetched)
			Do While fetched = 1
				list.Add(New BITSFile(oneFile))
				jobFiles.Next(1, oneFile, fetched)
			Loop
			Return list
		End Get

	End Property

	''' <summary>
	''' Local time.
	''' </summary>
	Public ReadOnly Property CreationTime() As Date

		Get
			Dim times As _BG_JOB_TIMES

			m_Job.GetTimes(times)
			' The file time comes as two unsigned 32-bit halves; the high half shifted up 32 and
			' ORed with the low rebuilds the 64-bit value, so high 1 and low 5 give 4294967301.
			Return Date.FromFileTime((CLng(times.CreationTime.dwHighDateTime) << 32) Or times.CreationTime.dwLowDateTime)
		End Get

	End Property

	''' <summary>
	''' The owner's account name. Where the owner can't be mapped to an account, the owner as the
	''' service gives it.
	''' </summary>
	Public Function GetOwnerName() As String
		Dim owner As String

		m_Job.GetOwner(owner)
		Try
			' An owner string that is not a SID fails in the constructor; that lands in the Catch
			' below too.
			Return New System.Security.Principal.SecurityIdentifier(owner).Translate(GetType(System.Security.Principal.NTAccount)).Value
		Catch ex As SystemException
			Return owner
		End Try
	End Function

	Public Sub AddFile(ByVal localName As String, ByVal remoteName As String)
		' The order is swapped on purpose: the service takes the remote URL first, then the local
		' name.
		m_Job.AddFile(remoteName, localName)
	End Sub

	Public Sub ResumeJob()
		m_Job.Resume()
	End Sub

	Public Sub Suspend()
		m_Job.Suspend()
	End Sub

	Public Sub Cancel()
		m_Job.Cancel()
	End Sub

	Public Sub Complete()
		m_Job.Complete()
	End Sub

End Class

End Namespace
