' Read-only wrappers over one file in a BITS job. BITSFile holds an IBackgroundCopyFile and asks
' it again for names and progress on every property read. It hands the progress structure to
' FileProgress, which exposes that structure's fields.
Imports BackgroundCopyManager

Namespace BITS

Public Class FileProgress

	Protected m_Progress As _BG_FILE_PROGRESS

	Public Sub New(ByVal fileProgress As _BG_FILE_PROGRESS)
		m_Progress = fileProgress
	End Sub

	Public ReadOnly Property BytesTotal() As Decimal

		Get
			Return m_Progress.BytesTotal
		End Get

	End Property

	Public ReadOnly Property BytesTransferred() As Decimal

		Get
			Return m_Progress.BytesTransferred
		End Get

	End Property

	Public ReadOnly Property Completed() As Boolean

		Get
			' The native flag is numeric, so any nonzero value counts as completed.
			Return (m_Progress.Completed <> 0)
		End Get

	End Property

End Class

Public Class BITSFile

	Private m_File As IBackgroundCopyFile

	Friend Sub New(ByVal jobFile As IBackgroundCopyFile)
		m_File = jobFile
	End Sub

	Public ReadOnly Property Progress() As FileProgress

		Get
			Dim prog As _BG_FILE_PROGRESS

			' Fills prog through the interface's output argument, and each read builds a new
			' FileProgress.
			m_File.GetProgress(prog)
			Return New FileProgress(prog)
		End Get

	End Property

	Public ReadOnly Property LocalName() As String

		Get
			Dim Name As String

			m_File.GetLocalName(Name)
			Return Name
		End Get

	End Property

	Public ReadOnly Property RemoteName() As String

		Get
			Dim Name As String

			m_File.GetRemoteName(Name)
			Return Name
		End Get

	End Property

End Class

End Namespace
