''' <summary>
''' Keeps five difficulty settings, each clamped to its range when set, and derives a score and a
''' label from them. Level scales each setting to 0 to 1, weights them 4, 10, 7, 3 and 1 out of 25,
''' and maps the sum to 1 through 100. A smaller FocusSize raises the focus term and strengthens
''' both noise terms, while a higher Chance lowers its term. With the defaults the sum is about
''' 0.421, and 99 times that rounds to 42, so Level is 43. Difficulty tests named setting patterns
''' in order, the defaults first, before falling back to Level below 33 or above 66.
''' </summary>
Public Class LevelSetting
	Const WEIGHT_COMPLEXITY As Integer = 4
	Const WEIGHT_FOCUS As Integer = 10
	Const WEIGHT_NOISEFRONT As Integer = 7
	Const WEIGHT_NOISEBACK As Integer = 3
	Const WEIGHT_CHANCE As Integer = 1

	Private _complexity As Integer
	Private _focusSize As Double
	Private _noiseQuantityFront As Double
	Private _noiseQuantityBack As Double
	Private _chance As Integer

	Public Property Complexity As Integer
		Get
			Return _complexity
		End Get
		Set(value As Integer)
			If value < 1 Then
				_complexity = 1
			ElseIf value > DesignConst.COMPLEXITY_MAX Then
				_complexity = DesignConst.COMPLEXITY_MAX
			Else
				_complexity = value
			End If
		End Set
	End Property

	Public Property FocusSize As Double
		Get
			Return _focusSize
		End Get
		Set(value As Double)
			If value < 0.0 Then
				_focusSize = 0.0
			ElseIf value > 1.0 Then
				_focusSize = 1.0
			Else
				_focusSize = value
			End If
		End Set
	End Property

	Public Property NoiseQuantityFront As Double
		Get
			Return _noiseQuantityFront
		End Get
		Set(value As Double)
			If value < 0.0 Then
				_noiseQuantityFront = 0.0
			ElseIf value > 1.0 Then
				_noiseQuantityFront = 1.0
			Else
				_noiseQuantityFront = value
			End If
		End Set
	End Property

	Public Property NoiseQuantityBack As Double
		Get
			Return _noiseQuantityBack
		End Get
		Set(value As Double)
			If value < 0.0 Then
				_noiseQuantityBack = 0.0
			ElseIf value > 1.0 Then
				_noiseQuantityBack = 1.0
			Else
				_noiseQuantityBack = value
			End If
		End Set
	End Property

	Public Property Chance As Integer
		Get
			Return _chance
		End Get
		Set(value As Integer)
			If value < 1 Then
				_chance = 1
			ElseIf value > DesignConst.CHANCE_MAX Then
				_chance = DesignConst.CHANCE_MAX
			Else
				_chance = value
			End If
		End Set
	End Property

	Public ReadOnly Property Level As Integer
		Get
			Dim wrkLevel As Integer, tot_weight As Integer

			tot_weight = WEIGHT_COMPLEXITY + WEIGHT_FOCUS + WEIGHT_NOISEFRONT + WEIGHT_NOISEBACK + WEIGHT_CHANCE

			Dim wkFocus = 1.0 - Me.FocusSize
			Dim wrkComplexity = ((Me.Complexity - 1) / 6.0) * (WEIGHT_COMPLEXITY / tot_weight)
			Dim wrkFocus = wkFocus * (WEIGHT_FOCUS / tot_weight)
			Dim wrkNoiseFrontObsv = (Me.NoiseQuantityFront * 0.3 + (Me.NoiseQuantityFront * wkFocus * 0.7)) * (WEIGHT_NOISEFRONT / tot_weight)
			Dim wrkNoiseBackObsv = (Me.NoiseQuantityBack * 0.5 + (Me.NoiseQuantityBack * wkFocus * 0.5)) * (WEIGHT_NOISEBACK / tot_weight)
			Dim wrkChance = (1.0 - ((Me.Chance - 1) / 2.0)) * (WEIGHT_CHANCE / tot_weight)

			wrkLevel = 1 + CType(99 * (wrkComplexity + wrkFocus + wrkNoiseFrontObsv + wrkNoiseBackObsv + wrkChance), Integer)

			Return wrkLevel
		End Get
	End Property

	Public ReadOnly Property Difficulty As String
		Get
			If Me.Complexity = DesignConst.DEFAULT_COMPLEXITY AndAlso Me.FocusSize = 0.5 AndAlso Me.NoiseQuantityFront = 0 AndAlso Me.NoiseQuantityBack = 0.75 AndAlso Me.Chance = DesignConst.DEFAULT_CHANCE Then
				Return "Default"
			End If
			If Me.Level = 1 Then
				Return "Practice"
			End If
			If Me.Level = 100 Then
				Return "Hell"
			End If
			If Me.Complexity > 4 AndAlso Me.FocusSize < 0.5 AndAlso Me.NoiseQuantityFront > 0.5 AndAlso Me.NoiseQuantityBack > 0.5 AndAlso Me.Chance < 2 Then
				Return "Master"
			End If
			If Me.Complexity < 4 AndAlso Me.FocusSize > 0.5 AndAlso Me.NoiseQuantityFront < 0.5 AndAlso Me.NoiseQuantityBack < 0.5 AndAlso Me.Chance > 2 Then
				Return "Rookie"
			End If
			If Me.Complexity = 4 AndAlso Me.FocusSize = 0.5 AndAlso Me.NoiseQuantityFront = 0.5 AndAlso Me.NoiseQuantityBack = 0.5 AndAlso Me.Chance = 2 Then
				Return "Middle"
			End If
			If Me.NoiseQuantityFront = 1 AndAlso Me.NoiseQuantityBack = 1 Then
				Return "Labyrinth"
			End If
			If Me.NoiseQuantityFront = 0 AndAlso Me.NoiseQuantityBack = 0 Then
				Return "Clean"
			End If
			If Me.NoiseQuantityFront = 1 OrElse Me.NoiseQuantityBack = 1 Then
				If Me.FocusSize >= 0.5 Then
					Return "Training"
				End If
				Return "Gamer"
			End If

			If Me.Level < 33 Then
				Return "Easy"
			End If
			If Me.Level > 66 Then
				Return "Hard"
			End If
			Return "Normal"
		End Get
	End Property

	Public Sub New()
		Me.Complexity = DesignConst.DEFAULT_COMPLEXITY
		Me.FocusSize = 0.5
		Me.NoiseQuantityFront = 0.0
		Me.NoiseQuantityBack = 0.75
		Me.Chance = DesignConst.DEFAULT_CHANCE
	End Sub

End Class
