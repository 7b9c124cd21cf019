Imports BackgroundCopyManager
Imports System.Threading

Namespace BITS

''' <summary>
''' Takes the service's notices for the jobs handed to AddJob. The service calls from its own
''' thread; the events are raised on the thread that made this object, so that the handlers may touch
''' the window's controls.
''' </summary>
Public Class JobEvents
	Implements IBackgroundCopyCallback

	Public Event JobTransferred(ByVal sender As Object, ByVal e As JobEventArgs)
	Public Event JobError(ByVal sender As Object, ByVal e As JobErrorEventArgs)

	Private m_Context As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext())

	Public Sub AddJob(ByVal eventJob As Job)
		eventJob.CopyJob.SetNotifyInterface(Me)
	End Sub

	Private Sub OnJobTransferred(ByVal pJob As IBackgroundCopyJob) Implements IBackgroundCopyCallback.JobTransferred
		Dim args As New JobEventArgs(New Job(pJob))
		m_Context.Post(Sub(state) RaiseEvent JobTransferred(Me, args), Nothing)
	End Sub

	Private Sub OnJobError(ByVal pJob As IBackgroundCopyJob) Implements IBackgroundCopyCallback.JobError
		Dim args As New JobErrorEventArgs(New Job(pJob))
		m_Context.Post(Sub(state) RaiseEvent JobError(Me, args), Nothing)
	End Sub

End Class

End Namespace
