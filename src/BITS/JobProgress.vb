Imports BackgroundCopyManager

Namespace BITS

''' <summary>
''' Holds one copy of the job's progress values taken when it was built, like FileProgress. An
''' unknown size is UInt64.MaxValue, as the service gives it.
''' </summary>
Public Class JobProgress

	Protected m_Progress As _BG_JOB_PROGRESS

	Public Sub New(ByVal jobProgress As _BG_JOB_PROGRESS)
		m_Progress = jobProgress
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

End Class

End Namespace
