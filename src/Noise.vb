''' <summary>
''' Holds one grid cell: an on/off flag plus a rectangle that GamePanel fills with its main brush
''' when the cell is enabled. The rectangle is edited only through X, Y, Width and Height, whose
''' setters clamp negative sizes to zero.
''' </summary>
Public Class Noise
    Private _enabled As Boolean = True
    Private _rectangle As New Rectangle

    Property Enabled As Boolean
        Get
            Return _enabled
        End Get
        Set(value As Boolean)
            _enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Rectangle is a structure, so this returns a copy; changes must go through X, Y, Width and
    ''' Height.
    ''' </summary>
    ReadOnly Property Rectangle As Rectangle
        Get
            Return _rectangle
        End Get
    End Property

    Property X As Integer
        Get
            Return _rectangle.X
        End Get
        Set(value As Integer)
            _rectangle.X = value
        End Set
    End Property
    Property Y As Integer
        Get
            Return _rectangle.Y
        End Get
        Set(value As Integer)
            _rectangle.Y = value
        End Set
    End Property
    ''' <summary>
    ''' Negative widths are stored as 0, e.g. −3 becomes 0; Height does the same.
    ''' </summary>
    Property Width As Integer
        Get
            Return _rectangle.Width
        End Get
        Set(value As Integer)
            If value < 0 Then
                _rectangle.Width = 0
            Else
                _rectangle.Width = value
            End If
        End Set
    End Property
    Property Height As Integer
        Get
            Return _rectangle.Height
        End Get
        Set(value As Integer)
            If value < 0 Then
                _rectangle.Height = 0
            Else
                _rectangle.Height = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enabled defaults to True; GamePanel passes False and enables chosen cells later.
    ''' </summary>
    Sub New(Optional aE As Boolean = True)
        Enabled = aE
        X = 0
        Y = 0
        Width = 0
        Height = 0
    End Sub
    ''' <summary>
    ''' Copies another cell's flag and geometry.
    ''' </summary>
    Sub New(aN As Noise)
        Enabled = aN.Enabled
        X = aN.X
        Y = aN.Y
        Width = aN.Width
        Height = aN.Height
    End Sub
    ''' <summary>
    ''' Copies another cell's geometry but takes the flag from aE.
    ''' </summary>
    Sub New(aN As Noise, aE As Boolean)
        Enabled = aE
        X = aN.X
        Y = aN.Y
        Width = aN.Width
        Height = aN.Height
    End Sub
    Sub New(aP As Point, aI As Size, Optional aE As Boolean = True)
        Enabled = aE
        X = aP.X
        Y = aP.Y
        Width = aI.Width
        Height = aI.Height
    End Sub
    ''' <summary>
    ''' Like every constructor here, it assigns through the property setters, so a negative aW or aH
    ''' is stored as 0.
    ''' </summary>
    Sub New(aX As Integer, aY As Integer, aW As Integer, aH As Integer, Optional aE As Boolean = True)
        Enabled = aE
        X = aX
        Y = aY
        Width = aW
        Height = aH
    End Sub
End Class
