Namespace BRIGHT_Framework.NWindows.NControls
	Partial Class Button
		Inherits System.Windows.Forms.Control

		<System.Diagnostics.DebuggerNonUserCode()> _
		Public Sub New(ByVal container As System.ComponentModel.IContainer)
			MyClass.New()
			If (container IsNot Nothing) Then
				container.Add(Me)
			End If
		End Sub

		'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
		'Se puede modificar usando el Diseñador.  
		'No lo modifique con el editor de código.
		<System.Diagnostics.DebuggerNonUserCode()> _
		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			Try
				If disposing AndAlso components IsNot Nothing Then
					components.Dispose()
				End If
			Finally
				MyBase.Dispose(disposing)
			End Try
		End Sub

		'Requerido por el Diseñador de Windows Forms
		Private components As System.ComponentModel.IContainer

		'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
		'Se puede modificar usando el Diseñador.  
		'No lo modifique con el editor de código.
		<System.Diagnostics.DebuggerStepThrough()> _
		Private Sub InitializeComponent()
			components = New System.ComponentModel.Container()
		End Sub

	End Class

End Namespace
