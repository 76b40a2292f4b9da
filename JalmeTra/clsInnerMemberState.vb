''' <summary>
''' Exposes one read-write Double property, M0, and keeps no stored state.
''' </summary>
Public Class clsInnerMemberState

	Public Property M0 () As Double
		Get
			Dim aRes As Double
			Return aRes
		End Get
		Set
		End Set
	End Property

End Class
