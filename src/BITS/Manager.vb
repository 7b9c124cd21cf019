Imports BackgroundCopyManager

Namespace BITS

''' <summary>
''' The connection to the BITS service. Each list of jobs is read from the service at the call, in
''' the service's order, so list row i stands for job i of the next call too.
''' </summary>
Public Class Manager

	Private m_Manager As IBackgroundCopyManager

	Public Sub New()
		m_Manager = New BackgroundCopyManagerClass()
	End Sub

	Public Function CreateJob(ByVal displayName As String) As Job
		Dim jobID As Guid
		Dim newJob As IBackgroundCopyJob

		m_Manager.CreateJob(displayName, jobID, newJob)
		Return New Job(newJob)
	End Function

	Public Function GetListofJobs(Optional ByVal type As JobType = JobType.CurrentUser) As JobCollection
		Dim jobs As IEnumBackgroundCopyJobs
		Dim oneJob As IBackgroundCopyJob
		Dim fetched As UInteger
		Dim list As New JobCollection

		m_Manager.EnumJobs(CUInt(type), jobs)
		jobs.Next(1, oneJob, fetched)
		Do While fetched = 1
			list.Add(New Job(oneJob))
			jobs.Next(1, oneJob, fetched)
		Loop
		Return list
	End Function

End Class

End Namespace
