''' <summary>
''' Checks the static helpers by example: encrypted text reads back only under the key that made it,
''' colours are averaged or pushed toward the far end of each channel, and rounding down cuts toward
''' zero for either sign.
''' </summary>
Public Class BaseStaticTests
    <Fact>
    Public Sub EncryptedTextDecryptsOnlyWithItsKey()
        Dim secret As String = BaseStatic.EncryptString("1.0,2026/12/16 10:00:00,森", "history")
        Assert.NotEqual("1.0,2026/12/16 10:00:00,森", secret)
        Assert.Equal("1.0,2026/12/16 10:00:00,森", BaseStatic.DecryptString(secret, "history"))
        Assert.ThrowsAny(Of Security.Cryptography.CryptographicException)(Function() BaseStatic.DecryptString(secret, "2026/12/16 10:00:00"))
    End Sub

    <Fact>
    Public Sub ColorsMoveTowardTheirTarget()
        Assert.Equal(Color.FromArgb(150, 100, 25).ToArgb(), BaseStatic.GetMiddleColor(Color.FromArgb(100, 200, 50), Color.FromArgb(200, 0, 0)).ToArgb())
        Assert.Equal(Color.FromArgb(255, 0, 255).ToArgb(), BaseStatic.GetOtherSideColor(Color.FromArgb(100, 200, 50)).ToArgb())
        ' Half way from (100,200,50) to (255,0,255) gives 177.5, 100 and 152.5; the two halves
        ' land on their even neighbours, 178 and 152.
        Assert.Equal(Color.FromArgb(178, 100, 152).ToArgb(), BaseStatic.GetOtherSideColor(Color.FromArgb(100, 200, 50), 0.5).ToArgb())
    End Sub

    <Fact>
    Public Sub ToRoundDownTruncatesTowardZero()
        Assert.Equal(1.23, BaseStatic.ToRoundDown(1.239, 2))
        Assert.Equal(-1.23, BaseStatic.ToRoundDown(-1.239, 2))
    End Sub
End Class
