Namespace BITS

''' <summary>
''' The service's job states, in the service's order, under the names the job list shows.
''' </summary>
Public Enum JobState
	Queued
	Connecting
	Transferring
	Suspended
	[Error]
	TransientError
	Transferred
	Acknowledged
	Cancelled
End Enum

Public Enum JobPriority
	Foreground
	High
	Normal
	Low
End Enum

''' <summary>
''' The service's job list flags: the current user's jobs, or every user's.
''' </summary>
Public Enum JobType
	CurrentUser
	AllUsers
End Enum

End Namespace
