' Holds one shared Filter for the whole application. The shared constructor runs once before the
' class is first used, registers that filter with Application and turns on visual styles, so every
' subscriber through pFilter shares it.
Namespace BRIGHT_Framework.NWindows.NBasic.NEvent
	Public Class Instance

		'---------------------------------------------------------------------------
		Private Shared _filter As New Filter

		'---------------------------------------------------------------------------
		Shared Sub New()
			Application.AddMessageFilter(_filter)
			Application.EnableVisualStyles()
		End Sub

		'---------------------------------------------------------------------------
		Public Shared ReadOnly Property pFilter() As Filter
			Get
				Return (_filter)
			End Get
		End Property

	End Class

End Namespace
