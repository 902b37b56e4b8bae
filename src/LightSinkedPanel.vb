''' <summary>
''' Panel that ORs one extra extended window style bit into the base creation parameters.
''' </summary>
Public Class LightSinkedPanel
	Inherits System.Windows.Forms.Panel

	Public Sub New()

	End Sub

	Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
		Get
			Dim cp As CreateParams = MyBase.CreateParams
			cp.ExStyle = cp.ExStyle Or &H20000
			Return cp
		End Get
	End Property
End Class
