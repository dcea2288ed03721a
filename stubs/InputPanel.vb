' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the soft keyboard of a Windows CE device, which
' no registry serves. A device has one keyboard: every instance shares one Enabled state, and each
' instance raises EnabledChanged when it changes. Disposing an instance stops its events.

Namespace Microsoft.WindowsCE.Forms

	Public Class InputPanel
		Inherits System.ComponentModel.Component

		Private Shared gbEnabled As Boolean = False
		Private Shared ReadOnly gcolPanels As New List(Of InputPanel)

		Public Event EnabledChanged As EventHandler

		Public Sub New()
			gcolPanels.Add(Me)
		End Sub

		Public Property Enabled() As Boolean
			Get
				Return gbEnabled
			End Get
			Set(ByVal value As Boolean)
				If value = gbEnabled Then Exit Property
				gbEnabled = value
				For Each oPanel As InputPanel In gcolPanels.ToArray()
					oPanel.OnEnabledChanged()
				Next
			End Set
		End Property

		Private Sub OnEnabledChanged()
			RaiseEvent EnabledChanged(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			gcolPanels.Remove(Me)
			MyBase.Dispose(disposing)
		End Sub

	End Class

End Namespace
