Namespace BITS

Public Class JobCollection
	Inherits ReadOnlyCollectionBase

	''' <summary>
	''' Friend, so outside code only reads the lists Manager builds.
	''' </summary>
	Friend Sub Add(ByVal item As Job)
		InnerList.Add(item)
	End Sub

	Default Public ReadOnly Property Item(ByVal index As Integer) As Job

		Get
			Return CType(InnerList(index), Job)
		End Get

	End Property

End Class

End Namespace
