''' <summary>
''' Holds the shared constants: the edge width used for padding and splitters, upper limits that
''' clamp settings and size the grade groups, default setting values, focus-size bounds and the font
''' used to draw characters.
''' </summary>
Public Class DesignConst
	Public Const EDGE_WIDTH As Integer = 8
	Public Const COMPLEXITY_MAX As Integer = 7
	Public Const SIZE_MAX As Integer = 9
	Public Const NOISE_MAX As Integer = 4
	Public Const CHANCE_MAX As Integer = 3
	Public Const DEFAULT_COMPLEXITY As Integer = 6
	Public Const DEFAULT_FOCUSSIZE As Integer = 5
	Public Const DEFAULT_NOISEQUANTITYFRONT As Integer = 0
	Public Const DEFAULT_NOISEQUANTITYBACK As Integer = 3
	Public Const DEFAULT_CHANCE As Integer = 2
	Public Const FocusSizeMin As Double = 0.04
	Public Const FocusSizeMax As Double = 0.18
	Public Const CharMargin As Integer = 35
	Public Const NoiseEdgeCount As Integer = 5

	Public Const PrimaryFontName As String = "ＭＳ Ｐゴシック"
End Class
