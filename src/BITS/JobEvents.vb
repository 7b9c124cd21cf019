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

	Private m_Context As SynchronizationContext

	Public Sub New()
		m_Context = SynchronizationContext.Current
		If m_Context Is Nothing Then m_Context = New SynchronizationContext()
	End Sub

	Public Sub AddJob(ByVal eventJob As Job)
		eventJob.CopyJob.SetNotifyInterface(Me)
	End Sub

	Private Sub OnJobTransferred(ByVal pJob As IBackgroundCopyJob) Implements IBackgroundCopyCallback.JobTransferred
		m_Context.Post(AddressOf RaiseJobTransferred, New JobEventArgs(New Job(pJob)))
	End Sub

	Private Sub RaiseJobTransferred(ByVal args As Object)
		RaiseEvent JobTransferred(Me, args)
	End Sub

	Private Sub OnJobError(ByVal pJob As IBackgroundCopyJob) Implements IBackgroundCopyCallback.JobError
		m_Context.Post(AddressOf RaiseJobError, New JobErrorEventArgs(New Job(pJob)))
	End Sub

	Private Sub RaiseJobError(ByVal args As Object)
		RaiseEvent JobError(Me, args)
	End Sub

End Class

End Namespace
