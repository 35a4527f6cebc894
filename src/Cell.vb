''' <summary>
''' 集合単位
''' </summary>
Public Class Cell
	Public Property Enabled As Boolean = True

	Public Property X As Integer
		Get
			Return Me._x
		End Get
		Set(value As Integer)
			' A negative value is stored as 0, so X is never below zero; for example, setting -5
			' leaves X at 0.
			If value < 0 Then Me._x = 0 Else Me._x = value
		End Set
	End Property
	Private _x As Integer = 0

	Public Property Y As Integer
		Get
			Return Me._y
		End Get
		Set(value As Integer)
			If value < 0 Then Me._y = 0 Else Me._y = value
		End Set
	End Property
	Private _y As Integer = 0

	Public Sub New(Optional aE As Boolean = True)
		Enabled = aE
		X = 0
		Y = 0
	End Sub

	''' <summary>
	''' Copies Enabled, X and Y from aC, which must not be Nothing.
	''' </summary>
	Public Sub New(aC As Cell)
		Enabled = aC.Enabled
		X = aC.X
		Y = aC.Y
	End Sub

	''' <summary>
	''' Takes only the coordinates from aC and uses aE for Enabled instead of aC.Enabled.
	''' </summary>
	Public Sub New(aC As Cell,
				   aE As Boolean)
		Enabled = aE
		X = aC.X
		Y = aC.Y
	End Sub

	Public Sub New(aX As Integer,
				   aY As Integer,
				   Optional aE As Boolean = True)
		Enabled = aE
		X = aX
		Y = aY
	End Sub
End Class
