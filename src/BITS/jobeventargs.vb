' Event data for a job. It keeps the Job and its display name, read once at construction, which
' JobName returns without asking the job again.
Namespace BITS

Public Class JobEventArgs
	Inherits EventArgs

	Private m_Job As Job
	Private m_displayName As String

	Protected Friend Sub New(ByVal eventJob As Job)
		m_Job = eventJob
		m_displayName = eventJob.DisplayName
	End Sub

	Public ReadOnly Property Job() As Job

		Get
			Return m_Job
		End Get

	End Property

	Public ReadOnly Property JobName() As String

		Get
			Return m_displayName
		End Get

	End Property

End Class
End Namespace
