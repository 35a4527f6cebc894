' Shared helpers for a Windows Forms program: color blending, disposal, font fitting, embedded
' bitmaps, random values, lenient parsing and password-based string encryption. Every color
' function builds a target color and hands it to GetMiddleColor, which does the blending. Both
' SetResourceImage overloads load from MyAssembly using AssemblyName as the resource prefix.
' EncryptString and DecryptString both get their key and IV from GenerateKeyFromPassword, so text
' decrypts only with the password that encrypted it. All members are Shared and keep no state
' between calls apart from the two read-only fields.
Imports System.Text
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.IO

Public Class BaseStatic

    'アセンブリ名
    Public Shared ReadOnly AssemblyName As String = My.Application.Info.AssemblyName

    ''' <summary>
    ''' The assembly that SetResourceImage reads embedded bitmaps from.
    ''' </summary>
    Public Shared ReadOnly MyAssembly As Assembly = Assembly.GetExecutingAssembly

    ''' <summary>
    ''' Blends each RGB channel from c1 toward c2 by strength and returns an opaque color; for
    ''' example, R 100 to 200 at 0.5 gives 100 + 50 = 150. A strength between 0 and 1 keeps every
    ''' channel in 0..255; a value outside that range can overflow CByte and throw.
    ''' </summary>
    Public Shared Function GetMiddleColor(ByVal c1 As Color, ByVal c2 As Color, Optional ByVal strength As Double = 0.5) As Color
        Dim cR, cG, cB As Integer
        Dim diff As Integer
        With c2
            diff = CInt(.R) - c1.R
            cR = CByte(c1.R + (diff * strength))
            diff = CInt(.G) - c1.G
            cG = CByte(c1.G + (diff * strength))
            diff = CInt(.B) - c1.B
            cB = CByte(c1.B + (diff * strength))
        End With
        Return Color.FromArgb(cR, cG, cB)
    End Function

    Public Shared Function GetMonoColor(ByVal c As Color, Optional ByVal strength As Double = 1.0) As Color
        ' The gray level is the plain channel average, so (30, 60, 90) gives 60, and the default
        ' strength of 1 returns that gray.
        Dim avr As Byte = CByte((CInt(c.R) + c.G + c.B) / 3)
        Return GetMiddleColor(c, Color.FromArgb(avr, avr, avr), strength)
    End Function

    Public Shared Function GetOtherSideMonoColor(ByVal c As Color, Optional ByVal strength As Double = 1.0) As Color
        Dim othercol As Color
        Dim avr As Double = (CInt(c.R) + c.G + c.B) / 3
        ' A dark color (average below 127.5) moves toward white and a light one toward black,
        ' which gives a contrasting shade.
        If avr < 127.5 Then
            othercol = Color.White
        Else
            othercol = Color.Black
        End If
        Return GetMiddleColor(c, othercol, strength)
    End Function

    Public Shared Function GetOtherSideColor(ByVal c As Color, Optional ByVal strength As Double = 1.0) As Color
        Dim R, G, B As Integer
        ' Each channel is flipped on its own, so (200, 50, 128) targets (0, 255, 0).
        If c.R < 127.5 Then R = 255 Else R = 0
        If c.G < 127.5 Then G = 255 Else G = 0
        If c.B < 127.5 Then B = 255 Else B = 0

        Return GetMiddleColor(c, Color.FromArgb(R, G, B), strength)
    End Function

    ''' <summary>
    ''' ByRef lets the caller's own variable be cleared, so it cannot be disposed a second time.
    ''' </summary>
    Public Shared Sub Disposer(ByRef obj As IDisposable)
        'Bitmapにかぎらず、IDisposableの実装するオブジェクト一般に対応
        If obj IsNot Nothing Then
            obj.Dispose()
            obj = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disposes and clears every element. The array itself is kept unless newLength is positive, in
    ''' which case the caller gets a fresh empty array with that many slots (3 gives indices 0..2).
    ''' </summary>
    Public Shared Sub Disposer(ByRef obj As IDisposable(), Optional ByVal newLength As Integer = 0)
        If obj IsNot Nothing Then
            Dim len As Integer = obj.Length
            For i As Integer = 0 To len - 1
                If obj(i) IsNot Nothing Then
                    obj(i).Dispose()
                    obj(i) = Nothing
                End If
            Next
        End If
        If newLength > 0 Then
            obj = New IDisposable(newLength - 1) {}
        End If
    End Sub

    ''' <summary>
    ''' Same as the IDisposable() overload, but it keeps the Bitmap() array type so callers need no
    ''' cast.
    ''' </summary>
    Public Shared Sub Disposer(ByRef obj As Bitmap(), Optional ByVal newLength As Integer = 0)
        If obj IsNot Nothing Then
            Dim len As Integer = obj.Length
            For i As Integer = 0 To len - 1
                If obj(i) IsNot Nothing Then
                    obj(i).Dispose()
                    obj(i) = Nothing
                End If
            Next
        End If
        If newLength > 0 Then
            obj = New Bitmap(newLength - 1) {}
        End If
    End Sub

    ''' <summary>
    ''' Tries font sizes 2, 3, 4 and so on until the measured text exceeds maxSize in either
    ''' dimension. It then returns the last size that fit and its measured area. If size 2 already
    ''' overflows, fSize is 1 and dArea is the default empty size.
    ''' </summary>
    Public Shared Sub SetFontSize(ByRef g As Graphics, ByVal maxSize As Size, ByVal fName As String, ByVal mes As String, ByRef fSize As Integer, ByRef dArea As Size)
        Dim f As System.Drawing.Font
        Dim fSizeF As SizeF = Nothing
        Dim fSizeFOld As SizeF
        Dim sFont As Integer = 1
        Dim sFontOld As Integer

        'フォントサイズを設定
        Do
            ' The previous measurement is saved before remeasuring, because the loop stops only
            ' after one step too far.
            fSizeFOld = fSizeF
            sFontOld = sFont
            sFont = sFont + 1
            f = New Font(fName, sFont, System.Drawing.FontStyle.Regular)
            fSizeF = g.MeasureString(mes, f)
            ' Each trial font is disposed at once, so the loop leaves no GDI handles behind.
            f.Dispose()
        Loop Until maxSize.Width < fSizeF.Width OrElse maxSize.Height < fSizeF.Height
        fSize = sFontOld
        dArea = fSizeFOld.ToSize
    End Sub

    ''' <summary>
    ''' Loads the bitmap, then makes color c transparent, for example a bitmap's background key
    ''' color.
    ''' </summary>
    Public Shared Sub SetResourceImage(ByVal name As String, ByRef img As Bitmap, ByVal c As Color)
        SetResourceImage(name, img)
        img.MakeTransparent(c)
    End Sub

    ''' <summary>
    ''' Any bitmap the caller already held is disposed before it is replaced.
    ''' </summary>
    Public Shared Sub SetResourceImage(ByVal name As String, ByRef img As Bitmap)
        If img IsNot Nothing Then
            img.Dispose()
            img = Nothing
        End If
        ' The embedded resource name is the assembly name, a dot, then name and ".bmp"; the name
        ' must match exactly, including namespace folders.
        img = New Bitmap(MyAssembly.GetManifestResourceStream(AssemblyName & "." & name & ".bmp"))
    End Sub

    Public Shared Function GetTitle() As String
        ' Falls back to the assembly name, minus any extension, when no title is set.
        If My.Application.Info.Title = "" Then
            Return System.IO.Path.GetFileNameWithoutExtension( _
                My.Application.Info.AssemblyName)
        End If
        Return My.Application.Info.Title
    End Function

    Public Shared Function GetVersion() As String
        ' Gives only major.minor, for example "1.2"; build and revision are dropped.
        Return CType(My.Application.Info.Version.Major, String) + "." + _
                CType(My.Application.Info.Version.Minor, String)
    End Function

    ''' <summary>
    ''' Swaps reversed bounds, then seeds VB's Rnd from one cryptographic byte and scales Rnd's [0,
    ''' 1) into the range. For min 1 and max 6, the value 5 * Rnd + 1 is rounded, so the results run
    ''' from 1 to 6 inclusive.
    ''' </summary>
    Public Shared Function GetRandom(ByVal min As Integer, ByVal max As Integer) As Integer
        If min > max Then
            Dim tmp As Integer = min
            min = max
            max = tmp
        End If
        Dim getRand As Integer
        Dim bytes(100) As Byte
        Dim cryptoRng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        cryptoRng.GetBytes(bytes)
        Randomize(bytes(0))
        getRand = Math.Round((max - min) * Rnd() + min)
        Return getRand
    End Function

    Public Shared Function GetRandom(ByVal min As Double, ByVal max As Double) As Double
        If min > max Then
            Dim tmp As Double = min
            min = max
            max = tmp
        End If
        Dim getRand As Double
        Dim bytes(100) As Byte
        Dim cryptoRng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        cryptoRng.GetBytes(bytes)
        Randomize(bytes(0))
        ' Not rounded, so the result lies in [min, max).
        getRand = (max - min) * Rnd() + min
        Return getRand
    End Function

    Public Shared Function GetBoolean(ByVal probability As Double) As Boolean
        Dim getRand As Double
        Dim bytes(100) As Byte
        Dim cryptoRng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        cryptoRng.GetBytes(bytes)
        Randomize(bytes(0))
        getRand = Rnd()
        ' Because Rnd is in [0, 1), a probability of 0 always returns False and a probability of 1
        ' or more always returns True.
        If getRand < probability Then Return True Else Return False
    End Function

    Public Shared Function CastToInt(ByVal s As String) As Integer
        Dim ans As Integer
        ' Text that is not numeric yields Nothing, which is 0 for an Integer, so "abc" and "0"
        ' give the same result. A numeric value too large for Integer makes CInt throw.
        If IsNumeric(s) Then
            ans = CInt(s)
        Else
            ans = Nothing
        End If
        Return ans
    End Function

    Public Shared Function ToRoundDown(ByVal dValue As Double, ByVal iDigits As Integer) As Double
        Dim dCoef As Double = Math.Pow(10, iDigits)
        ' Truncates toward zero at iDigits decimals: (1.239, 2) gives Floor(123.9) / 100 = 1.23,
        ' and -1.239 gives Ceiling(-123.9) / 100 = -1.23.
        If dValue > 0 Then
            Return Math.Floor(dValue * dCoef) / dCoef
        Else
            Return Math.Ceiling(dValue * dCoef) / dCoef
        End If
    End Function

    ''' <summary>
    ''' Compares only RGB, so alpha and named versus ARGB-built colors do not matter. Color.Empty on
    ''' either side counts as no match.
    ''' </summary>
    Public Shared Function JudgeColor(ByVal c1 As Color, ByVal c2 As Color) As Boolean
        If c1 = Color.Empty Then Return False
        If c2 = Color.Empty Then Return False
        If c1.R <> c2.R OrElse _
                c1.G <> c2.G OrElse _
                c1.B <> c2.B Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Each argument is converted to Integer as the loop reads it, so an argument that cannot
    ''' convert throws. No arguments returns 0. For example, (3, 7, 1) gives 1.
    ''' </summary>
    Public Shared Function GetMinValue(ByVal ParamArray nums() As Object) As Integer
        Dim returnNum As Integer
        If nums Is Nothing OrElse nums.Length = 0 Then
            Return Nothing
        Else
            returnNum = Integer.MaxValue
            For Each num As Integer In nums
                If num < returnNum Then
                    returnNum = num
                End If
            Next
        End If
        Return returnNum
    End Function

    ''' <summary>
    ''' Mirror of GetMinValue: it starts at Integer.MinValue, and no arguments returns 0.
    ''' </summary>
    Public Shared Function GetMaxValue(ByVal ParamArray nums() As Object) As Integer
        Dim returnNum As Integer
        If nums Is Nothing OrElse nums.Length = 0 Then
            Return Nothing
        Else
            returnNum = Integer.MinValue
            For Each num As Integer In nums
                If num > returnNum Then
                    returnNum = num
                End If
            Next
        End If
        Return returnNum
    End Function

    Public Shared Function GetSameCount(ByVal searchString As String, _
                                        ByVal ParamArray objString() As String) As Integer
        If objString Is Nothing OrElse objString.Length = 0 Then Return 0
        Dim returnNum As Integer = 0
        For Each s As String In objString
            ' Uses VB string equality, where Nothing and "" compare as equal.
            If s = searchString Then returnNum += 1
        Next
        Return returnNum
    End Function

    Public Shared Function IsOnRectangle(ByVal r As Rectangle, ByVal p As Point) As Boolean
        ' The rectangle is half-open: for (0, 0, 10, 10), the point (10, 5) is outside and (9, 5)
        ' is inside.
        If r.X <= p.X AndAlso _
                p.X < (r.X + r.Width) AndAlso _
                r.Y <= p.Y AndAlso _
                p.Y < (r.Y + r.Height) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 指定された文字列がブール型として解釈されるか調べる
    ''' </summary>
    ''' <param name="str">調べる文字列</param>
    Public Shared Function IsBoolean(ByVal str As String) As Boolean
        ' Surrounding spaces and letter case are ignored, so " Yes " is accepted.
        str = LCase(Trim(str))

        Select Case str
            Case "true", "false", "on", "off", "yes", "no", "1", "0"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 指定された文字列をブール型に変換する
    ''' </summary>
    Public Shared Function ConvertBoolean(ByVal str As String) As Boolean
        str = LCase(Trim(str))

        Select Case str
            Case "true", "on", "yes", "1"
                Return True
            Case "false", "off", "no", "0"
                Return False
        End Select

        ' Text that is not recognized returns False, the same as "false", so call IsBoolean first
        ' when the two cases must be told apart.
        Return False
    End Function

#Region "文字列を暗号化・復号する"

    ''' <summary>文字列を暗号化する</summary>
    ''' <returns>暗号化された文字列</returns>
    ''' <param name="sourceString">暗号化する文字列</param>
    ''' <param name="password">暗号化に使用するパスワード</param>
    Public Shared Function EncryptString(ByVal sourceString As String, ByVal password As String) As String
        Dim rijndael As New RijndaelManaged()

        'キーとIVを生成
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' The default RijndaelManaged sizes are a 256-bit key and a 128-bit block, so this asks
        ' for 32 key bytes and 16 IV bytes.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        'キーとIVをセット
        rijndael.Key = key
        rijndael.IV = iv

        '暗号化する文字列をUTF8コードの配列にする
        Dim sourceStrings As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '暗号化オブジェクトの作成
        Dim encryptor As ICryptoTransform = rijndael.CreateEncryptor()
        '暗号化する
        Dim encBuff As Byte() = encryptor.TransformFinalBlock(sourceStrings, 0, sourceStrings.Length)
        ' Because the key and IV depend only on the password, the same text and password always
        ' give the same Base64 output.
        encryptor.Dispose()

        'Base64で文字列に変換
        Return Convert.ToBase64String(encBuff)
    End Function

    ''' <summary>文字列を復号する</summary>
    ''' <returns>復号された文字列</returns>
    ''' <param name="sourceString">暗号化された文字列</param>
    ''' <param name="password">暗号化に使用したパスワード</param>
    Public Shared Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        Dim rijndael As New RijndaelManaged()

        'キーとIVを生成
        Dim key As Byte() = Nothing
        Dim iv As Byte() = Nothing
        ' This must derive exactly as EncryptString does; any change to the salt, iteration count
        ' or sizes makes existing ciphertext unreadable.
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        'キーとIVをセット
        rijndael.Key = key
        rijndael.IV = iv

        '文字列をBase64でバイト配列に戻す
        Dim sourceStrings As Byte() = Convert.FromBase64String(sourceString)

        '複号オブジェクトの作成
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor()
        '複号する
        Dim decBuff As Byte() = decryptor.TransformFinalBlock(sourceStrings, 0, sourceStrings.Length)
        decryptor.Dispose()

        'バイト配列をUTF8コードで文字列に変換
        Return System.Text.Encoding.UTF8.GetString(decBuff)
    End Function

    ''' <summary>文字列からキーを生成する</summary>
    ''' <param name="password">基の文字列</param>
    ''' <param name="keySize">取得するキーのサイズ（ビット）</param>
    ''' <param name="key">作成されたキー</param>
    ''' <param name="blockSize">取得するIVのサイズ（ビット）</param>
    ''' <param name="iv">作成されたIV</param>
    Private Shared Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key As Byte(), ByVal blockSize As Integer, ByRef iv As Byte())
        ' The salt is fixed, so every call with the same password gives the same bytes.
        ' Rfc2898DeriveBytes requires a salt of at least 8 bytes.
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("saltは必ず8バイト以上")
        Dim deriveBytes As New Rfc2898DeriveBytes(password, salt)
        ' The iteration count is part of the derivation; changing it changes every key and IV.
        deriveBytes.IterationCount = 1000

        '鍵の生成
        key = deriveBytes.GetBytes(keySize \ 8)
        'IVの生成
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

#End Region

End Class
