' Exception type for the BITS namespace. Each of its four constructors passes its arguments
' unchanged to SystemException, and the protected one rebuilds an instance during deserialization.
Namespace BITS

Public Class BitsException
	Inherits SystemException

	Public Sub New()
		MyBase.new
	End Sub

	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub

	Public Sub New(ByVal message As String, _
				   ByVal innerException As Exception)
		MyBase.New(message, innerException)
	End Sub

	Protected Sub New(ByVal info As System.Runtime.Serialization.serializationinfo, _
					  ByVal context As System.Runtime.Serialization.StreamingContext)
		MyBase.New(info, context)
	End Sub

End Class
End Namespace
