Public NotInheritable Class SplashScreen

    'プロパティ設定
    Public WriteOnly Property Message() As String
        Set(ByVal Value As String)
            LabelMessage.Text = Value
            ' Repaints at once so new text shows while the UI thread is busy.
            Me.Refresh()
        End Set
    End Property

    '表示前処理（フォームオブジェクト表示直前に発生するイベント）
    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        'フォーム設定
        Me.Icon = New Icon(BaseStatic.MyAssembly.GetManifestResourceStream(BaseStatic.AssemblyName & ".kanji.ico"))
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.25
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height * 0.2
        ' A 1920-wide working area gives width 480 and left 720.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        'ラベル設定
        Me.Message = "アプリケーションを起動しています。"
        LabelTitle.Text = BaseStatic.GetTitle()
        LabelVersion.Text = "version " & BaseStatic.GetVersion
        LabelCopyright.Text = My.Application.Info.Copyright

    End Sub

End Class
