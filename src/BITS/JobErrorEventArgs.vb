Namespace BITS

''' <summary>
''' Adds no members to JobEventArgs; it types the JobError event's argument.
''' </summary>
Public Class JobErrorEventArgs
	Inherits JobEventArgs

	Protected Friend Sub New(ByVal eventJob As Job)
		MyBase.New(eventJob)
	End Sub

End Class
End Namespace
