' Runs the main window of a kanji-reading game: the player tunes five sliders, starts a round in
' which a GamePanel shows a hidden character, and types guesses into an answer box. Slider values
' are turned into the shared LevelSetting by MakeSetting, and the Mode property is the one place
' where a round is created or torn down. The presence of the GamePanel is what makes Mode read as
' Play. Each solved round is appended as one encoded line to a history file and then read back
' into the list view. Each line is encoded with a key taken from the line before it, so reading
' and writing must keep the same order.
Imports System.Media
Imports KanjiLab.FormChar
Imports KanjiLab.ListViewItemComparer

''' <summary>
''' メインフォームです。
''' </summary>
Public Class FormMain
    ''' <summary>
    ''' History file name, joined to the program's startup folder by SaveFilePath.
    ''' </summary>
    Private Const SAVE_FILE_NAME As String = "history.txt"
    ''' <summary>
    ''' Key used for the first line of the history file; each later line is keyed by the date of the
    ''' row before it.
    ''' </summary>
    Private Const HISTORY_PASS As String = "history"
    ''' <summary>
    ''' Placeholder shown in the answer box; ButtonAnswer_Click also puts it back when an empty
    ''' answer is sent.
    ''' </summary>
    Private Const EMPTY_MESSAGE As String = "(ここに回答を入力)"
    ''' <summary>
    ''' Field separator of a history line, so a Difficulty or wrong-guess text holding a comma
    ''' changes the field count and SplitHistory10 drops that line.
    ''' </summary>
    Private Const SEP_CHAR As String = ","
    ''' <summary>
    ''' Set only at the very end of FormMain_Load; until then PlaySound returns at once, so the
    ''' clicks performed during start-up make no sound.
    ''' </summary>
    Private _isLoadDone As Boolean = False

    ''' <summary>
    ''' Column indexes of ListViewHistory. The columns built in MakeHistoryListView and the subitems
    ''' added in SplitHistory10 follow this order, and MakeInformation and CopyHistory read cells by
    ''' it.
    ''' </summary>
    Private Enum HistoryList
        [Date]
        Character
        Level
        Difficulty
        Time
        TryCount
        Wrong
        Gaze
        Grade
        Stroke
        Version
    End Enum

    ''' <summary>
    ''' Field order of a version "1.0" history line, as AddHistory writes it and SplitHistory10
    ''' reads it back; its member count (10) is the exact field count a line must have.
    ''' </summary>
    Private Enum HistoryList10
        Version
        [Date]
        Character
        Level
        Difficulty
        Chance
        Time
        TryCount
        Wrong
        Gaze
    End Enum

    ''' <summary>
    ''' Play holds exactly while a GamePanel exists; Setting is every other state.
    ''' </summary>
    Public Enum ModeList
        Setting
        Play
    End Enum

    ''' <summary>
    ''' Cycled in this order by ButtonSound_Click through an enum increment, so adding or reordering
    ''' members changes the cycle.
    ''' </summary>
    Public Enum SoundModeList
        All
        FeedBackOff
        ErrorOnly
        Off
    End Enum

    ''' <summary>
    ''' Category passed to PlaySound and checked against SoundMode; Mute never plays in any mode.
    ''' </summary>
    Private Enum SoundTypeList
        FeedBack
        Effect
        [Error]
        Mute
    End Enum

    ''' <summary>
    ''' 初期化が終わったか
    ''' </summary>
    Public ReadOnly Property IsLoadDone As Boolean
        Get
            Return _isLoadDone
        End Get
    End Property

    ''' <summary>
    ''' モード
    ''' </summary>
    Public Property Mode As ModeList
        Get
            ' Mode is derived, not stored: a live GamePanel means a round is on screen.
            If game IsNot Nothing Then Return ModeList.Play
            Return ModeList.Setting
        End Get
        Set(ByVal value As ModeList)
            ' The old panel is always passed to Disposer first, so switching to Play again starts
            ' a fresh GamePanel and never reuses one.
            Disposer(game)
            If value = ModeList.Setting Then
                SplitContainerTitle.Visible = True
                TextBoxAnswer.Clear()
                ' Sliders and preset buttons are re-enabled only here, which is the one way back
                ' from a round.
                TrackBarEnableChange(True)

            ElseIf value = ModeList.Play Then
                TrackBarEnableChange(False)
                ' Order matters: counters are reset and Setting rebuilt from the sliders before a
                ' character is picked by Setting.Complexity.
                GameSetup()
                MakeSetting()

                Dim MyChar As String = CharList.GetChar(Setting.Complexity)
                ' With no character for this complexity, no GamePanel is created and the form goes
                ' back to setting mode.
                If MyChar.Length = 0 Then
                    Mode = ModeList.Setting
                    Return
                End If

                game = New GamePanel(Setting, MyChar)
                game.Dock = DockStyle.Fill
                ' The game area takes the contrasting grey of the form colour; BackColor's setter
                ' repeats this pairing when the colour changes during a round.
                game.BackColor = GetOtherSideMonoColor(Me.BackColor, 1)
                game.MainColor = Me.BackColor
                game.Cursor = Cursors.Default
                SplitContainerLR.Panel2.Controls.Add(game)
                game.BringToFront()

                TextBoxAnswer.Text = EMPTY_MESSAGE
                TextBoxAnswer.Focus()
                LabelTips.Text = ""
                SplitContainerTitle.Visible = False
            End If
            ' Both captions are refreshed for either direction, so the Start/Cancel text and the
            ' chance counter always follow the new mode.
            ChangeChanceText()
            ChangeStartButtonText()
        End Set
    End Property

    ''' <summary>
    ''' 色を変更した際の処理
    ''' </summary>
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            ' Two derived colours are used throughout: otherSideColor for text on the form colour
            ' and otherSideMonoColor for the game and answer areas; the 1 is passed to both
            ' helpers unchanged.
            Dim otherSideColor As Color = GetOtherSideColor(value, 1)
            Dim otherSideMonoColor As Color = GetOtherSideMonoColor(value, 1)

            If game IsNot Nothing Then
                game.MainColor = value
                game.BackColor = otherSideMonoColor
            End If

            ' The history, information and help panes stay black on white whatever colour is
            ' picked.
            SplitContainerTitle.BackColor = value
            SplitContainerTitle.Panel1.BackColor = Color.White
            SplitContainerTitle.Panel2.BackColor = Color.White
            TextBoxHelp.BackColor = Color.White
            TextBoxHelp.ForeColor = Color.Black
            ListViewHistory.BackColor = Color.White
            LabelInformation.BackColor = Color.White
            LabelInformation.ForeColor = Color.Black

            SplitContainerLR.BackColor = value
            SplitContainerLR.Panel1.BackColor = value
            SplitContainerLR.Panel2.BackColor = otherSideMonoColor

            ButtonSound.BackColor = value
            ButtonSound.ForeColor = otherSideColor

            TableLayoutPanelTop.BackColor = value
            ButtonDefault.BackColor = value
            ButtonRandom.BackColor = value
            ButtonAdvance.BackColor = value
            ButtonDefault.ForeColor = otherSideColor
            ButtonRandom.ForeColor = otherSideColor
            ButtonAdvance.ForeColor = otherSideColor

            ' Slider labels in the left pane get a weaker contrast (0.4) than the buttons, which
            ' get 1.
            For ii As Integer = 0 To SplitContainerLR.Panel1.Controls.Count - 1
                Dim label As Label = TryCast(SplitContainerLR.Panel1.Controls.Item(ii), Label)
                If label IsNot Nothing Then
                    label.BackColor = value
                    label.ForeColor = GetOtherSideColor(value, 0.4)
                End If
            Next
            For ii As Integer = 0 To SplitContainerLR.Panel1.Controls.Count - 1
                Dim trackbar As TrackBar = TryCast(SplitContainerLR.Panel1.Controls.Item(ii), TrackBar)
                If trackbar IsNot Nothing Then
                    trackbar.BackColor = value
                End If
            Next
            ButtonStart.BackColor = value
            ButtonStart.ForeColor = otherSideColor

            TableLayoutPanelAnswer.BackColor = otherSideMonoColor
            TextBoxAnswer.BackColor = otherSideMonoColor
            ' The answer text contrasts with its own box, whose colour is already derived from
            ' value.
            TextBoxAnswer.ForeColor = GetOtherSideMonoColor(otherSideMonoColor, 1)
            ButtonAnswer.BackColor = value
            ButtonAnswer.ForeColor = otherSideColor
        End Set
    End Property

    Private _soundMode As SoundModeList
    ''' <summary>
    ''' サウンドモード
    ''' </summary>
    Public Property SoundMode As SoundModeList
        Get
            Return _soundMode
        End Get
        Set(ByVal value As SoundModeList)
            ' Only the stored value and the button caption change here; PlaySound reads _soundMode
            ' on every call.
            _soundMode = value
            Dim modeText As String = ""
            Select Case value
                Case SoundModeList.All : modeText = "ON"
                Case SoundModeList.FeedBackOff : modeText = "フィードバックのみOFF"
                Case SoundModeList.ErrorOnly : modeText = "エラー音のみON"
                Case SoundModeList.Off : modeText = "OFF"
            End Select
            ButtonSound.Text = String.Format("サウンド： {0}", modeText)
        End Set
    End Property

    Public ReadOnly Property SaveFilePath As String
        Get
            ' History lives next to the executable, so each install folder keeps its own file.
            Return Application.StartupPath & "\" & SAVE_FILE_NAME
        End Get
    End Property

    Private _showSettingLevel As Boolean
    ''' <summary>
    ''' スタートボタンについているレベルを表示するか
    ''' </summary>
    Public Property ShowSettingLevel As Boolean
        Get
            Return _showSettingLevel
        End Get
        Set(ByVal value As Boolean)
            _showSettingLevel = value
            ' Both display switches rebuild the Start button caption right away.
            ChangeStartButtonText()
        End Set
    End Property

    Private _showSettingName As Boolean
    ''' <summary>
    ''' スタートボタンについている難易度の名称を表示するか
    ''' </summary>
    Public Property ShowSettingName As Boolean
        Get
            Return _showSettingName
        End Get
        Set(ByVal value As Boolean)
            _showSettingName = value
            ChangeStartButtonText()
        End Set
    End Property

    ''' <summary>
    ''' When on, TextBoxAnswer_GotFocus turns the IME on during play and off in setting mode; when
    ''' off, the IME is left as the user set it.
    ''' </summary>
    Private _autoIME As Boolean
    ''' <summary>
    ''' 日本語入力ONOFFを制御するか
    ''' </summary>
    Public Property AutoIME As Boolean
        Get
            Return _autoIME
        End Get
        Set(ByVal value As Boolean)
            _autoIME = value
        End Set
    End Property

    ''' <summary>
    ''' WithEvents so game_Click can move focus to the answer box; Nothing outside a round.
    ''' </summary>
    Private WithEvents game As GamePanel
    Private WithEvents popup As ToolTip
    ''' <summary>
    ''' Column types and unit suffixes used when ListViewHistory_ColumnClick sorts the history.
    ''' </summary>
    Private ListViewItemSorter As ListViewItemComparer
    ''' <summary>
    ''' Filled from the sliders by MakeSetting; it drives the GamePanel, the chance checks and the
    ''' Level and Difficulty written to history.
    ''' </summary>
    Private Setting As New LevelSetting
    ''' <summary>
    ''' Answers sent in the current round, counting both right and wrong kanji; reset by GameSetup.
    ''' </summary>
    Private TryCount As Integer
    ''' <summary>
    ''' Wrong kanji of the current round joined without separators, written as the Wrong field of
    ''' the history line.
    ''' </summary>
    Private FailureCharacters As String
    ''' <summary>
    ''' Tips not yet shown; ShowTips removes each one it shows and reloads the list once it is
    ''' empty.
    ''' </summary>
    Private Tips As List(Of String)
    ''' <summary>
    ''' Key for the next history line to read or write; LoadHistory moves it forward row by row and
    ''' AddHistory encodes with its current value.
    ''' </summary>
    Private LastLoadHistory As String

    ''' <summary>
    ''' Character list window whose CharacterDictionary supplies grade, stroke count and the total
    ''' for the Complete rate, and which picks the character for a round.
    ''' </summary>
    Private CharList As FormChar

    ''' <summary>
    ''' Build order matters: the history columns exist before LoadHistory fills them, and CharList
    ''' is created before LoadHistory because SplitHistory10 and MakeInformation look up its
    ''' dictionary.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.Icon = New Icon(MyAssembly.GetManifestResourceStream(AssemblyName & "." & "kanji.ico"))

        Dim splash As New SplashScreen
        splash.Show()
        splash.Message = "初期化しています。"
        popup = New ToolTip
        SetPopup()
        MakeHistoryListView()

        SplitContainerTitle.Dock = DockStyle.Fill
        SplitContainerLR.Panel2.Controls.Add(SplitContainerTitle)

        SetEvent()

        ' Setting the property rather than the field also writes the sound button caption.
        SoundMode = SoundModeList.All

        Me.Padding = New Padding(DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH)
        SplitContainerLR.SplitterWidth = DesignConst.EDGE_WIDTH
        SplitContainerTitle.SplitterWidth = DesignConst.EDGE_WIDTH

        BackColor = Color.FromArgb(50, 50, 50)

        TrackBarChar.Minimum = 1
        TrackBarChar.Maximum = DesignConst.COMPLEXITY_MAX
        ' The ticks mark the middle of the range; / gives a Double that is rounded to even when
        ' stored, so a span of 9 gives 4.5 and a tick every 4.
        TrackBarChar.TickFrequency = (TrackBarChar.Maximum - TrackBarChar.Minimum) / 2
        TrackBarSize.Minimum = 1
        TrackBarSize.Maximum = DesignConst.SIZE_MAX
        TrackBarSize.TickFrequency = (TrackBarSize.Maximum - TrackBarSize.Minimum) / 2
        TrackBarNoiseF.Minimum = 0
        TrackBarNoiseF.Maximum = DesignConst.NOISE_MAX
        TrackBarNoiseF.TickFrequency = (TrackBarNoiseF.Maximum - TrackBarNoiseF.Minimum) / 2
        TrackBarNoiseB.Minimum = 0
        TrackBarNoiseB.Maximum = DesignConst.NOISE_MAX
        TrackBarNoiseB.TickFrequency = (TrackBarNoiseB.Maximum - TrackBarNoiseB.Minimum) / 2
        ' TrackBarChance runs backwards: MakeSetting turns a value v into Max − v + 1 chances, so
        ' the rightmost position allows one answer.
        TrackBarChance.Minimum = 1
        TrackBarChance.Maximum = DesignConst.CHANCE_MAX
        TrackBarChance.TickFrequency = (TrackBarChance.Maximum - TrackBarChance.Minimum) / 2

        SplitContainerLR.FixedPanel = FixedPanel.Panel1
        SplitContainerLR.Panel1.AutoScroll = True
        SplitContainerLR.Panel2.AutoScroll = False
        SplitContainerTitle.FixedPanel = FixedPanel.None
        SplitContainerTitle.Panel1.AutoScroll = False
        SplitContainerTitle.Panel2.AutoScroll = False

        ' Tab order is fixed only after the title split container has been moved into the right
        ' pane.
        SetFocusOrder()

        ShowSettingLevel = True
        ShowSettingName = False
        AutoIME = True

        splash.Message = "文字のリストを読み込んでいます。"
        CharList = New FormChar

        splash.Message = "ヘルプを読み込んでいます。"
        LoadHelp()
        LabelTips.Text = ""

        splash.Message = "履歴を読み込んでいます。"
        LoadHistory()

        splash.Close()
        ' The splash is closed and disposed before the form first shows.
        Disposer(splash)
    End Sub

    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Window size and position come from the primary screen's work area: 70% by 80%, centred.
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width * 0.7
        Me.Height = Screen.PrimaryScreen.WorkingArea.Height * 0.8
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        ' Sets up setting mode before any slider is changed, so TrackBar_ValueChanged rebuilds
        ' Setting and the captions for the start-up values.
        Mode = ModeList.Setting
        If LoadCommandLine() = False Then
            ' When the command line picks no valid preset or values, the default preset is loaded.
            ButtonDefault.PerformClick()
        End If
        ' Splitter positions are set after sizing so they are taken from the final width and
        ' height.
        SplitContainerLR.SplitterDistance = SplitContainerLR.Width * 0.23
        SplitContainerTitle.SplitterDistance = SplitContainerTitle.Height * 0.7

        Me.Activate()
        _isLoadDone = True
    End Sub

    Private Sub FormMain_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        Disposer(popup)
        Disposer(game)
        Disposer(CharList)
    End Sub

    ''' <summary>
    ''' 起動時のコマンドを読み込み
    ''' </summary>
    Private Function LoadCommandLine() As Boolean
        ' Command holds the program's arguments; an empty string splits into one empty element,
        ' which reaches Case Else and returns False.
        Dim cmd As String() = Command.Split(" ")
        If cmd.Length = 1 Then
            ' A single word picks a preset, with any letter case.
            Select Case LCase(cmd(0))
                Case "default"
                    ButtonDefault.PerformClick()
                    Return True
                Case "random"
                    ButtonRandom.PerformClick()
                    Return True
                Case Else
                    Return False
            End Select

        ElseIf cmd.Length = 5 Then
            ' Five integers 0–100 are percentages of each slider's range, in order: character,
            ' size, front noise, back noise, chance; one bad value rejects the whole set before
            ' any slider moves.
            Dim percent As Integer
            For Each argument As String In cmd
                If Integer.TryParse(argument, percent) = False Then Return False
                If percent < 0 OrElse 100 < percent Then Return False
            Next
            ' Linear map: with Minimum 1 and Maximum 11, 50 gives 1 + 10 × 0.5 = 6; fractions are
            ' rounded when stored, and chance 100 means the rightmost position, one answer.
            TrackBarChar.Value = TrackBarChar.Minimum + (TrackBarChar.Maximum - TrackBarChar.Minimum) * (CInt(cmd(0)) / 100)
            TrackBarSize.Value = TrackBarSize.Minimum + (TrackBarSize.Maximum - TrackBarSize.Minimum) * (CInt(cmd(1)) / 100)
            TrackBarNoiseF.Value = TrackBarNoiseF.Minimum + (TrackBarNoiseF.Maximum - TrackBarNoiseF.Minimum) * (CInt(cmd(2)) / 100)
            TrackBarNoiseB.Value = TrackBarNoiseB.Minimum + (TrackBarNoiseB.Maximum - TrackBarNoiseB.Minimum) * (CInt(cmd(3)) / 100)
            TrackBarChance.Value = TrackBarChance.Minimum + (TrackBarChance.Maximum - TrackBarChance.Minimum) * (CInt(cmd(4)) / 100)
            ChangeTrackBarText()
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' ヘルプを読み込む
    ''' </summary>
    Private Sub LoadHelp()
        Dim Help As String = ""
        Try
            ' Help text is an embedded Shift-JIS resource; {title} and {version} are filled in
            ' before it is shown.
            Using reader As New IO.StreamReader(MyAssembly.GetManifestResourceStream(AssemblyName & "." & "Help.txt"), System.Text.Encoding.GetEncoding("shift-jis"))
                Help = reader.ReadToEnd()
                Help = Help.Replace("{title}", GetTitle())
                Help = Help.Replace("{version}", GetVersion())
                reader.Close()
            End Using
        Catch ex As Exception
            ' On failure the help box shows whatever text was read before the error, which may be
            ' nothing.
            ShowError("ヘルプの読み込みに失敗しました。")
        End Try
        TextBoxHelp.Text = Help
    End Sub

    Private Sub SetFocusOrder()
        ' One counter runs through all four groups, so tab order follows the order of these arrays
        ' even though the controls sit in different containers.
        Dim ret As Integer = 0
        Dim Controls1 As Control() = New Control() {
            SplitContainerLR,
            SplitContainerLR.Panel1,
            ButtonSound,
            TableLayoutPanelTop,
            ButtonDefault,
            ButtonRandom,
            ButtonAdvance
        }
        For Each control As Control In Controls1
            control.TabIndex = ret
            ret += 1
        Next

        Dim Controls2 As Control() = New Control() {
            LabelSetting1,
            TrackBarChar,
            LabelSetting2,
            TrackBarSize,
            LabelSetting3,
            TrackBarNoiseF,
            LabelSetting4,
            TrackBarNoiseB,
            LabelSetting5,
            TrackBarChance
        }
        For Each control As Control In Controls2
            control.TabIndex = ret
            ret += 1
        Next

        Dim Controls3 As Control() = New Control() {
            ButtonStart,
            LabelChance,
            TableLayoutPanelAnswer,
            TextBoxAnswer,
            ButtonAnswer
        }
        For Each control As Control In Controls3
            control.TabIndex = ret
            ret += 1
        Next

        Dim Controls4 As Control() = New Control() {
            SplitContainerLR.Panel2,
            SplitContainerTitle,
            SplitContainerTitle.Panel1,
            ListViewHistory,
            LabelInformation,
            SplitContainerTitle.Panel2,
            TextBoxHelp
        }
        For Each control As Control In Controls4
            control.TabIndex = ret
            ret += 1
        Next

        ' Containers and the read-only help text are kept out of the tab cycle.
        SplitContainerLR.TabStop = False
        SplitContainerTitle.TabStop = False
        TextBoxHelp.TabStop = False
    End Sub

    Private Sub SetPopup()
        If popup Is Nothing Then
            popup = New ToolTip
        End If
        ' Tooltips come up after 100 ms and stay for 10 seconds; they are attached to the slider
        ' labels only.
        popup.InitialDelay = 100
        popup.ReshowDelay = 0
        popup.AutoPopDelay = 10000
        popup.ShowAlways = False
        popup.SetToolTip(LabelSetting1, "出題される文字の難易度です。" & vbCrLf & "学年ごとに分類されています。右にスライドするほど高学年で習得する漢字が出題されます。")
        popup.SetToolTip(LabelSetting2, "フォーカス（ポインター）の大きさです。" & vbCrLf & "右にスライドするほど小さく、難しくなります。")
        popup.SetToolTip(LabelSetting3, "ノイズ（お邪魔ブロック）の量です。フォーカスよりも前に表示されるため、非常に邪魔になります。" & vbCrLf & "右にスライドするほど量が多く、難しくなります。")
        popup.SetToolTip(LabelSetting4, "ノイズ（お邪魔ブロック）の量です。フォーカスよりも後ろに表示されます。" & vbCrLf & "右にスライドするほど量が多く、難しくなります。")
        popup.SetToolTip(LabelSetting5, "回答できる回数です。" & vbCrLf & "一番右にすると1回のみになります。")
    End Sub

    ''' <summary>
    ''' Called from Mode's Play branch before each new round.
    ''' </summary>
    Private Sub GameSetup()
        TryCount = 0
        FailureCharacters = ""
    End Sub

    ''' <summary>
    ''' 履歴リストを作成する
    ''' </summary>
    Private Sub MakeHistoryListView()
        ' Clear also removes the columns, so the headers are built again from nothing each time.
        ListViewHistory.Clear()
        ListViewHistory.SuspendLayout()

        Dim list As New List(Of Tuple(Of String, HorizontalAlignment))
        ' Column order must match the HistoryList enum and the subitem order in SplitHistory10.
        list.Add(New Tuple(Of String, HorizontalAlignment)("日時", HorizontalAlignment.Left))
        list.Add(New Tuple(Of String, HorizontalAlignment)("正解", HorizontalAlignment.Center))
        list.Add(New Tuple(Of String, HorizontalAlignment)("レベル", HorizontalAlignment.Center))
        list.Add(New Tuple(Of String, HorizontalAlignment)("設定名", HorizontalAlignment.Left))
        list.Add(New Tuple(Of String, HorizontalAlignment)("クリアタイム", HorizontalAlignment.Right))
        list.Add(New Tuple(Of String, HorizontalAlignment)("回答回数", HorizontalAlignment.Center))
        list.Add(New Tuple(Of String, HorizontalAlignment)("不正解", HorizontalAlignment.Left))
        list.Add(New Tuple(Of String, HorizontalAlignment)("注視した場所", HorizontalAlignment.Center))
        list.Add(New Tuple(Of String, HorizontalAlignment)("学年", HorizontalAlignment.Center))
        list.Add(New Tuple(Of String, HorizontalAlignment)("画数", HorizontalAlignment.Right))
        list.Add(New Tuple(Of String, HorizontalAlignment)("バージョン", HorizontalAlignment.Center))
        Dim header As ColumnHeader
        For Each item As Tuple(Of String, HorizontalAlignment) In list
            header = New ColumnHeader
            header.Text = item.Item1
            header.TextAlign = item.Item2
            ListViewHistory.Columns.Add(header)
        Next

        ListViewItemSorter = New ListViewItemComparer
        ' One comparer mode per column, in HistoryList order: date, level, time and stroke count
        ' sort by value, the rest as text.
        ListViewItemSorter.ColumnModes = New ComparerMode() {ComparerMode.DateTime,
                                                             ComparerMode.String,
                                                             ComparerMode.Integer,
                                                             ComparerMode.String,
                                                             ComparerMode.Double,
                                                             ComparerMode.String,
                                                             ComparerMode.String,
                                                             ComparerMode.String,
                                                             ComparerMode.String,
                                                             ComparerMode.Integer,
                                                             ComparerMode.String}
        ' Unit text of each column in the same order, matching the suffixes SplitHistory10 adds
        ' ("Lv.", " 秒", " 画").
        ListViewItemSorter.Units = New String() {"", "", "Lv.", "", " 秒", "", "", "", "", " 画", ""}
        ListViewHistory.ListViewItemSorter = ListViewItemSorter

        ListViewHistory.FullRowSelect = True
        ListViewHistory.LabelEdit = False
        ListViewHistory.MultiSelect = False
        ListViewHistory.HeaderStyle = ColumnHeaderStyle.Clickable
        ' Initial widths come from the headers; LoadHistory widens them again after the first
        ' load.
        ListViewHistory.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        ListViewHistory.ResumeLayout()
    End Sub

    ''' <summary>
    ''' イベントの登録をする
    ''' </summary>
    Private Sub SetEvent()
        ' Hover sounds for every button are attached by code rather than by Handles clauses.
        Dim buttons As Control() = New Control() {
            ButtonDefault,
            ButtonRandom,
            ButtonAdvance,
            ButtonStart,
            ButtonSound,
            ButtonAnswer
        }
        For Each button As Control In buttons
            AddHandler button.MouseEnter, AddressOf Button_MouseEnter
        Next

        Dim Trackbars As Control() = New Control() {
            TrackBarChar,
            TrackBarSize,
            TrackBarNoiseF,
            TrackBarNoiseB,
            TrackBarChance
        }
        ' The Control array items are cast to TrackBar by the loop variable's type.
        For Each Trackbar As TrackBar In Trackbars
            AddHandler Trackbar.MouseDown, AddressOf TrackBar_MouseDown
            AddHandler Trackbar.MouseEnter, AddressOf TrackBar_MouseEnter
            AddHandler Trackbar.ValueChanged, AddressOf TrackBar_ValueChanged
            AddHandler Trackbar.Scroll, AddressOf TrackBar_Scroll
        Next
    End Sub

#Region "ListViewHistory"
    Private Sub ListViewHistory_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles ListViewHistory.ColumnClick
        ' The sorter is told which column was clicked, then the list is sorted again.
        ListViewItemSorter.Column = e.Column
        ListViewHistory.Sort()
        PlaySound(SoundTypeList.FeedBack, "sort")
    End Sub

    Private Sub ListViewHistory_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListViewHistory.DoubleClick
        CopyHistory()
    End Sub

    Private Sub ListViewHistory_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListViewHistory.KeyDown
        ' AndAlso binds tighter than OrElse, so this is Enter, Space, or Ctrl+C.
        If e.KeyCode = Keys.Enter OrElse
           e.KeyCode = Keys.Space OrElse
           e.Control AndAlso e.KeyCode = Keys.C Then
            CopyHistory()
        End If
    End Sub
#End Region

    Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStart.Click
        ' The closing sound tells how the round ended: solved (Gameover), given up with chances
        ' left, or out of chances.
        If Mode = ModeList.Play Then
            Dim sound As String = ""
            If game.Status = GamePanel.StatusList.Gameover Then
                sound = "open1"
            ElseIf TryCount < Setting.Chance Then
                sound = "stop"
            Else
                sound = "roll"
            End If
            ' Mode is switched before the sound plays.
            Mode = ModeList.Setting
            PlaySound(SoundTypeList.Effect, sound)
        ElseIf Mode = ModeList.Setting Then
            ' Two sounds: one before the new round is built and one after it is shown.
            PlaySound(SoundTypeList.Effect, "page")
            Mode = ModeList.Play
            PlaySound(SoundTypeList.Effect, "open1")
        End If
    End Sub

    Private Sub ButtonSound_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSound.Click
        ' Only the step back to All plays a sound; the other steps lead to modes that play less.
        If SoundMode = SoundModeList.Off Then
            SoundMode = SoundModeList.All
            PlaySound(SoundTypeList.Effect, "switch")
        Else
            ' Enum increment: All → FeedBackOff → ErrorOnly → Off, and the Off case above wraps
            ' back to All.
            SoundMode += 1
        End If
    End Sub

    Private Sub game_Click(ByVal sender As Object, ByVal e As EventArgs) Handles game.Click
        TextBoxAnswer.Focus()
    End Sub

    Private Sub TableLayoutPanelAnswer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TableLayoutPanelAnswer.Click
        TextBoxAnswer.Focus()
    End Sub

#Region "TextBoxAnswer"
    Private Sub TextBoxAnswer_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxAnswer.GotFocus
        ' Selecting all lets the next keystroke replace a result message or the placeholder.
        TextBoxAnswer.SelectAll()
        If AutoIME Then
            If Mode = ModeList.Play Then
                TextBoxAnswer.ImeMode = ImeMode.On
            Else
                TextBoxAnswer.ImeMode = ImeMode.Off
            End If
        End If
    End Sub

    Private Sub TextBoxAnswer_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxAnswer.LostFocus
        TextBoxAnswer.SelectAll()
    End Sub

    Private Sub TextBoxAnswer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBoxAnswer.KeyDown
        ' Focus moves to the button before the click; ButtonAnswer_Click ends by focusing the box
        ' again, and GotFocus then selects the new text.
        If e.KeyData = Keys.Enter Then
            ButtonAnswer.Focus()
            ButtonAnswer.PerformClick()
        ElseIf e.KeyData = Keys.Escape Then
            ' Escape first selects everything, and a second press, with all of it selected, clears
            ' the box.
            If TextBoxAnswer.TextLength = TextBoxAnswer.SelectionLength Then
                TextBoxAnswer.Clear()
            Else
                TextBoxAnswer.SelectAll()
            End If
        End If
    End Sub

    Private Sub TextBoxAnswer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBoxAnswer.KeyPress
        ' Enter and Escape are handled in KeyDown; marking their characters as handled keeps the
        ' text box from treating them again.
        If e.KeyChar = Chr(Keys.Enter) OrElse
           e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        End If
    End Sub
#End Region

    Private Sub ButtonAnswer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAnswer.Click
        ' Trimmed and lowercased first, so commands match in any case.
        Dim text As String = LCase(Trim(TextBoxAnswer.Text))
        Dim answer As String
        ' Commands win over answers, so a command word typed during a round runs instead of being
        ' judged.
        If DoCommand(text) Then
            answer = ""
            PlaySound(SoundTypeList.Effect, "done")
        ElseIf Mode = ModeList.Play Then
            ' Checks run in this order: round not started, already solved, out of chances, empty,
            ' correct, wrong length or half-width, wrong kanji, other character.
            If game.Status = GamePanel.StatusList.Standby Then
                answer = "(ゲームを開始しています)"
                PlaySound(SoundTypeList.Error, "cancel")
            ElseIf game.Status = GamePanel.StatusList.Gameover Then
                answer = "(ゲームを開始して下さい)"
                PlaySound(SoundTypeList.Error, "cancel")
            ElseIf TryCount >= Setting.Chance Then
                answer = "(回答権がありません)"
                PlaySound(SoundTypeList.Error, "cancel")

            ElseIf text.Length = 0 Then
                answer = EMPTY_MESSAGE

            ElseIf text = game.CorrectAnswer Then
                TryCount += 1
                game.Stop()
                PlaySound(SoundTypeList.Effect, "seikai")
                ChangeChanceText()
                ShowTips()
                ' The screen is repainted before the history file is written and read back.
                Me.Refresh()
                ' AddHistory writes only if the panel reports Gameover after Stop; LoadHistory
                ' then reads the file again, showing the new row and moving LastLoadHistory to its
                ' date.
                AddHistory()
                LoadHistory()
                answer = ""
            ElseIf 2 <= text.Length OrElse
                IsHankaku(text) Then
                answer = "(正解は全角1文字です)"
                PlaySound(SoundTypeList.Error, "info")
            ElseIf "一" <= text AndAlso text <= "鿏" OrElse
                "豈" <= text AndAlso text <= "﫿" OrElse
                "㐀" <= text AndAlso text <= "䶿" Then
                TryCount += 1
                ' Wrong kanji are joined with no separator, one character per wrong try.
                FailureCharacters += text
                answer = text & "(不正解)"
                ChangeChanceText()
                PlaySound(SoundTypeList.Effect, "fuseikai")
            Else
                answer = "(正解は漢字1文字です)"
                PlaySound(SoundTypeList.Error, "info")
            End If
        Else
            answer = "(ゲームを開始して下さい)"
            PlaySound(SoundTypeList.Error, "cancel")
        End If
        ' The result message replaces the input; it stays selected by the refocus, so typing
        ' overwrites it.
        TextBoxAnswer.Text = answer
        TextBoxAnswer.Focus()
    End Sub

    Private Sub Button_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        PlaySound(SoundTypeList.FeedBack, "move")
    End Sub

#Region "TrackBar"
    Private Sub TrackBar_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        PlaySound(SoundTypeList.FeedBack, "pull")
    End Sub

    Private Sub TrackBar_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        PlaySound(SoundTypeList.FeedBack, "click")
    End Sub

    Private Sub TrackBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Slider changes during a round must not touch Setting, which the running GamePanel was
        ' built from.
        If Mode <> ModeList.Setting Then Return

        MakeSetting()
        ChangeTrackBarText()
        ChangeStartButtonText()
    End Sub

    Private Sub TrackBar_Scroll(ByVal sender As Object, ByVal e As EventArgs)
        PlaySound(SoundTypeList.FeedBack, "slide")
    End Sub
#End Region

    Private Sub ButtonDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDefault.Click
        Mode = ModeList.Setting

        ' Direct values for the first four sliders, so these constants must lie within the ranges
        ' set in the constructor.
        TrackBarChar.Value = DesignConst.DEFAULT_COMPLEXITY
        TrackBarSize.Value = DesignConst.DEFAULT_FOCUSSIZE
        TrackBarNoiseF.Value = DesignConst.DEFAULT_NOISEQUANTITYFRONT
        TrackBarNoiseB.Value = DesignConst.DEFAULT_NOISEQUANTITYBACK
        ' Inverse of MakeSetting's chance formula: with Maximum 5 and a default of 3 this sets 3,
        ' which MakeSetting turns back into 5 − 3 + 1 = 3 chances.
        TrackBarChance.Value = TrackBarChance.Maximum - DesignConst.DEFAULT_CHANCE + 1
        ChangeTrackBarText()
        PlaySound(SoundTypeList.FeedBack, "push")
    End Sub

    Private Sub ButtonRandom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonRandom.Click
        Mode = ModeList.Setting

        TrackBarChar.Value = GetRandom(TrackBarChar.Minimum, TrackBarChar.Maximum)
        ' The size never lands on the smallest or largest focus.
        TrackBarSize.Value = GetRandom(TrackBarSize.Minimum + 1, TrackBarSize.Maximum - 1)

        ' One draw picks the noise pattern: below 20 no noise, below 60 back noise only, otherwise
        ' both layers, each at least one step above zero.
        Select Case GetRandom(0, 100)
            Case Is < 20
                TrackBarNoiseF.Value = 0
                TrackBarNoiseB.Value = 0
            Case Is < 60
                TrackBarNoiseF.Value = 0
                TrackBarNoiseB.Value = GetRandom(TrackBarNoiseB.Minimum + 1, TrackBarNoiseB.Maximum)
            Case Else
                TrackBarNoiseF.Value = GetRandom(TrackBarNoiseF.Minimum + 1, TrackBarNoiseF.Maximum)
                TrackBarNoiseB.Value = GetRandom(TrackBarNoiseB.Minimum + 1, TrackBarNoiseB.Maximum)
        End Select

        TrackBarChance.Value = GetRandom(TrackBarChance.Minimum, TrackBarChance.Maximum)

        ChangeTrackBarText()
        PlaySound(SoundTypeList.FeedBack, "push")
    End Sub

    Private Sub ButtonAdvance_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdvance.Click
        Mode = ModeList.Setting

        ' Each click makes only the first change still open: one chance, mid size, back noise to
        ' the middle then full, front noise to the middle then full, then size and character one
        ' step at a time.
        If TrackBarChance.Value < TrackBarChance.Maximum Then
            TrackBarChance.Value = TrackBarChance.Maximum
        ElseIf TrackBarSize.Value < (TrackBarSize.Minimum + TrackBarSize.Maximum) / 2 Then
            ' The middle is a Double and is rounded when stored; with Minimum 1 and Maximum 10 the
            ' middle 5.5 becomes 6.
            TrackBarSize.Value = (TrackBarSize.Minimum + TrackBarSize.Maximum) / 2
        ElseIf TrackBarNoiseB.Value < (TrackBarNoiseB.Minimum + TrackBarNoiseB.Maximum) / 2 Then
            TrackBarNoiseB.Value = (TrackBarNoiseB.Minimum + TrackBarNoiseB.Maximum) / 2
        ElseIf TrackBarNoiseB.Value < TrackBarNoiseB.Maximum Then
            TrackBarNoiseB.Value = TrackBarNoiseB.Maximum
        ElseIf TrackBarNoiseF.Value < (TrackBarNoiseF.Minimum + TrackBarNoiseF.Maximum) / 2 Then
            TrackBarNoiseF.Value = (TrackBarNoiseF.Minimum + TrackBarNoiseF.Maximum) / 2
        ElseIf TrackBarNoiseF.Value < TrackBarNoiseF.Maximum Then
            TrackBarNoiseF.Value = TrackBarNoiseF.Maximum
        ElseIf TrackBarSize.Value < TrackBarSize.Maximum Then
            TrackBarSize.Value = TrackBarSize.Value + 1
        ElseIf TrackBarChar.Value < TrackBarChar.Maximum Then
            ' Once every slider is at its maximum, nothing changes and only the sound plays.
            TrackBarChar.Value = TrackBarChar.Value + 1
        End If

        ChangeTrackBarText()
        PlaySound(SoundTypeList.FeedBack, "push")
    End Sub


    ''' <summary>
    ''' Locks the sliders and preset buttons while a round runs; only ButtonStart and the answer
    ''' controls stay usable.
    ''' </summary>
    Private Sub TrackBarEnableChange(ByVal e As Boolean)
        ButtonDefault.Enabled = e
        ButtonRandom.Enabled = e
        ButtonAdvance.Enabled = e
        TrackBarChar.Enabled = e
        TrackBarSize.Enabled = e
        TrackBarNoiseF.Enabled = e
        TrackBarNoiseB.Enabled = e
        TrackBarChance.Enabled = e
    End Sub

    Private Sub MakeSetting()
        With Setting
            ' Complexity is the raw slider value; the other values become fractions of their
            ' ranges.
            .Complexity = TrackBarChar.Value
            ' Inverted, so moving right shrinks the focus: the leftmost position gives 1, the
            ' rightmost 0.
            .FocusSize = 1 - (TrackBarSize.Value - TrackBarSize.Minimum) / (TrackBarSize.Maximum - TrackBarSize.Minimum)
            ' With Minimum 0 and Maximum 10, a value of 4 gives 0.4.
            .NoiseQuantityFront = (TrackBarNoiseF.Value - TrackBarNoiseF.Minimum) / (TrackBarNoiseF.Maximum - TrackBarNoiseF.Minimum)
            .NoiseQuantityBack = (TrackBarNoiseB.Value - TrackBarNoiseB.Minimum) / (TrackBarNoiseB.Maximum - TrackBarNoiseB.Minimum)
            ' Chance counts down from the right edge: the rightmost value gives 1 answer, one step
            ' left gives 2.
            .Chance = TrackBarChance.Maximum - TrackBarChance.Value + 1
        End With
    End Sub

    ''' <summary>
    ''' 回数情報を変更する
    ''' </summary>
    Private Sub ChangeChanceText()
        ' Reads "回答回数：2/3" for two tries out of three; in setting mode the label is left empty.
        Dim text As String = "回答回数：" & TryCount & "/" & Setting.Chance
        If Mode = ModeList.Setting Then
            text = ""
        ElseIf game.Status = GamePanel.StatusList.Gameover Then
            text += "（正解！）"
        ElseIf game.Status = GamePanel.StatusList.Play AndAlso TryCount >= Setting.Chance Then
            text += "（ゲームオーバー）"
        End If
        LabelChance.Text = text
    End Sub

    ''' <summary>
    ''' スタートボタンのキャプションを変更する
    ''' </summary>
    Private Sub ChangeStartButtonText()
        Dim Text As String
        If ShowSettingLevel AndAlso ShowSettingName Then
            ' The caption is built from whichever of level and difficulty name are switched on,
            ' with a space added only if some text was built.
            Text = String.Format("Lv.{0} ({1})", Setting.Level, Setting.Difficulty)
        ElseIf ShowSettingLevel Then
            Text = String.Format("Lv.{0}", Setting.Level)
        ElseIf ShowSettingName Then
            Text = Setting.Difficulty
        Else
            Text = ""
        End If
        If Text.Length > 0 Then
            Text += " "
        End If

        If Mode = ModeList.Setting Then
            ' The ampersand makes S or C the access key, so Alt+S starts a round and Alt+C cancels
            ' one.
            ButtonStart.Text = Text & "&Start"
        Else
            ButtonStart.Text = Text & "&Cancel"
        End If
    End Sub

    ''' <summary>
    ''' トラックバーの情報を変更する
    ''' </summary>
    Private Sub ChangeTrackBarText()
        Dim Text As String
        ' Values 1 to 6 are shown as an elementary-school grade; anything higher as middle school
        ' and above.
        If TrackBarChar.Value <= 6 Then
            Text = "小学" & TrackBarChar.Value & "年"
        Else
            Text = "中学以上"
        End If
        LabelSetting1.Text = "文字の難易度： " & Text

        ' The size label is coarse: the two ends, either side of the middle, and the exact middle,
        ' which only an odd-numbered span can reach.
        If TrackBarSize.Value = TrackBarSize.Minimum Then
            Text = "最大"
        ElseIf TrackBarSize.Value = TrackBarSize.Maximum Then
            Text = "最小"
        ElseIf TrackBarSize.Value < (TrackBarSize.Minimum + TrackBarSize.Maximum) / 2 Then
            Text = "大きい"
        ElseIf TrackBarSize.Value > (TrackBarSize.Minimum + TrackBarSize.Maximum) / 2 Then
            Text = "小さい"
        Else
            Text = "普通"
        End If
        LabelSetting2.Text = "フォーカスのサイズ： " & Text

        ' The percent format multiplies by 100: a value of 4 with Maximum 10 shows "40%"; dividing
        ' by Maximum alone works because these sliders start at 0.
        LabelSetting3.Text = "ノイズの量（前）： " & (TrackBarNoiseF.Value / TrackBarNoiseF.Maximum).ToString("##0%")
        LabelSetting4.Text = "ノイズの量（後）： " & (TrackBarNoiseB.Value / TrackBarNoiseB.Maximum).ToString("##0%")

        ' The same inverse formula as MakeSetting, with "のみ" added when only one answer is left.
        If TrackBarChance.Value < TrackBarChance.Maximum Then
            Text = TrackBarChance.Maximum - TrackBarChance.Value + 1 & "回"
        Else
            Text = TrackBarChance.Maximum - TrackBarChance.Value + 1 & "回のみ"
        End If
        LabelSetting5.Text = "回答権： " & Text
    End Sub

    ''' <summary>
    ''' Tipsを読み込む
    ''' </summary>
    Private Sub LoadTips()
        ' Reuses one list; an empty list is filled again from the resource.
        If Tips Is Nothing Then
            Tips = New List(Of String)
        End If

        Tips.Clear()

        Try
            Using reader As New IO.StreamReader(MyAssembly.GetManifestResourceStream(AssemblyName & "." & "Tips.txt"), System.Text.Encoding.GetEncoding("shift-jis"))
                Dim line As String
                While reader.Peek > -1
                    ' Lines are trimmed; blank lines and lines starting with # are skipped.
                    line = Trim(reader.ReadLine)
                    If line.Length = 0 Then Continue While
                    If line.Substring(0, 1) = "#" Then Continue While
                    Tips.Add(line)
                End While
                reader.Close()
            End Using

        Catch ex As Exception
            ShowError("Tipsの読み込みに失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' Tipsを表示する
    ''' </summary>
    Private Sub ShowTips()
        LabelTips.Text = ""
        ' Tips are loaded lazily on the first solve and again once every tip has been shown.
        If Tips Is Nothing OrElse Tips.Count = 0 Then
            LoadTips()
        End If
        ' A failed or empty load leaves the label blank.
        If Tips.Count = 0 Then Return

        ' The shown tip is removed, so no tip repeats until the whole list has been used.
        Dim ii As Integer = GetRandom(0, Tips.Count - 1)
        LabelTips.Text = "【Tips】 " & Tips(ii)
        Tips.RemoveAt(ii)
    End Sub

    Private Function DoCommand(ByVal cmnd As String) As Boolean
        ' The function name is the return value: True unless Case Else is reached, and
        ' ButtonAnswer_Click then clears the box and plays the done sound.
        DoCommand = True

        Select Case LCase(cmnd)
            Case "characters"
                If CharList Is Nothing Then
                    CharList = New FormChar
                ElseIf CharList.Visible Then
                    CharList.Close()
                End If
                ' Shows the character list window owned by this form.
                CharList.Show(Me)
            Case "color"
                Dim dialog As New ColorDialog
                dialog.Color = BackColor
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    Me.BackColor = dialog.Color
                End If
                ' The dialog is released whether or not a colour was picked.
                Disposer(dialog)

            Case "reset"
                ' Restores the start-up colour set in the constructor.
                Me.BackColor = Color.FromArgb(50, 50, 50)

            Case "switchime", "ime"
                AutoIME = Not AutoIME

            Case "switchname", "name"
                ShowSettingName = Not ShowSettingName

            Case "switchlevel", "level"
                ShowSettingLevel = Not ShowSettingLevel

            Case "default"
                ButtonDefault.PerformClick()

            Case "random"
                ButtonRandom.PerformClick()

            Case "advance"
                ButtonAdvance.PerformClick()

            Case "start"
                ButtonStart.PerformClick()
            ' Ends the round through the Start/Cancel button, so the same sounds and mode change
            ' apply.
            Case "finish", "cancel"
                If Mode = ModeList.Play Then
                    ButtonStart.PerformClick()
                End If

            Case "min", "minimum"
                ' The bulk slider commands act only in setting mode; each value change fires
                ' TrackBar_ValueChanged, which rebuilds Setting and the labels.
                If Mode = ModeList.Setting Then
                    For ii As Integer = 0 To SplitContainerLR.Panel1.Controls.Count - 1
                        Dim trackbar As TrackBar = TryCast(SplitContainerLR.Panel1.Controls(ii), TrackBar)
                        If trackbar IsNot Nothing Then
                            ' Minimum means easiest for most sliders but several chances for
                            ' TrackBarChance, which runs backwards.
                            trackbar.Value = trackbar.Minimum
                        End If
                    Next
                End If

            Case "mid", "middle"
                If Mode = ModeList.Setting Then
                    For ii As Integer = 0 To SplitContainerLR.Panel1.Controls.Count - 1
                        Dim trackbar As TrackBar = TryCast(SplitContainerLR.Panel1.Controls(ii), TrackBar)
                        If trackbar IsNot Nothing Then
                            ' The middle is rounded when stored, as in ButtonAdvance_Click.
                            trackbar.Value = (trackbar.Minimum + trackbar.Maximum) / 2
                        End If
                    Next
                End If

            Case "max", "maximum"
                If Mode = ModeList.Setting Then
                    For ii As Integer = 0 To SplitContainerLR.Panel1.Controls.Count - 1
                        Dim trackbar As TrackBar = TryCast(SplitContainerLR.Panel1.Controls(ii), TrackBar)
                        If trackbar IsNot Nothing Then
                            trackbar.Value = trackbar.Maximum
                        End If
                    Next
                End If

            Case "end", "exit", "close"
                Me.Close()
            Case Else
                DoCommand = False
        End Select
    End Function

    ''' <summary>
    ''' エラーメッセージを表示する
    ''' </summary>
    ''' <param name="mess">メッセージ</param>
    Private Sub ShowError(ByVal mess As String)
        ' Shown as a critical message box with the application title.
        MsgBox(mess, MsgBoxStyle.Critical, My.Application.Info.Title)
    End Sub

    ''' <summary>
    ''' 半角文字列の場合はTrue
    ''' </summary>
    Private Function IsHankaku(ByVal ObjStr As String) As Boolean
        ' True when every character takes one Shift_JIS byte: "ab" has length 2 and 2 bytes, while
        ' "漢" has length 1 but 2 bytes; characters with no Shift_JIS form encode as one "?" byte
        ' and also count as half-width.
        If ObjStr.Length = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ObjStr) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 音声ファイルを再生する
    ''' </summary>
    ''' <param name="SoundType">音声の種類</param>
    ''' <param name="SoundName">音声ファイル名</param>
    ''' <param name="SoundTail">拡張子</param>
    Private Sub PlaySound(ByVal SoundType As SoundTypeList, ByVal SoundName As String, Optional ByVal SoundTail As String = "wav")
        ' The checks go from broadest to narrowest: nothing before start-up ends or when Off, only
        ' Error sounds in ErrorOnly, everything except FeedBack in FeedBackOff.
        If IsLoadDone = False Then Return
        If SoundMode = SoundModeList.Off Then Return
        If SoundMode = SoundModeList.ErrorOnly AndAlso
           SoundType <> SoundTypeList.Error Then Return
        If SoundMode = SoundModeList.FeedBackOff AndAlso
           SoundType = SoundTypeList.FeedBack Then Return
        If SoundType = SoundTypeList.Mute Then Return

        ' Sounds are embedded resources named after the assembly, the sound name and the
        ' extension, for example AssemblyName + ".seikai.wav".
        Dim stream As IO.Stream = MyAssembly.GetManifestResourceStream(AssemblyName & "." & SoundName & "." & SoundTail)
        Dim player As New SoundPlayer(stream)
        player.Play()
        Disposer(player)
    End Sub

    ''' <summary>
    ''' 履歴を読み込む
    ''' </summary>
    Private Sub LoadHistory()
        ' The row count before clearing tells whether this is the first fill, which decides the
        ' column resize at the end.
        Dim count As Integer = ListViewHistory.Items.Count
        ListViewHistory.Items.Clear()

        ' With no file there are no rows, and the summary still shows zero counts.
        If IO.File.Exists(SaveFilePath) = False Then
            MakeInformation()
            Return
        End If

        ' Each read starts again from the first-line key, since every line can only be decoded
        ' with the key left by the lines before it.
        LastLoadHistory = HISTORY_PASS
        ListViewHistory.SuspendLayout()

        Try
            Dim text As String
            Dim line As String
            Dim lineSp As String()
            Dim item As ListViewItem = Nothing
            Using reader As New IO.StreamReader(SaveFilePath, System.Text.Encoding.Default)
                While reader.Peek > -1
                    line = Trim(reader.ReadLine)
                    If line.Length = 0 Then Continue While
                    ' The line is decoded before the comment check, so comment lines in the file
                    ' are encoded too.
                    text = DecryptString(line, LastLoadHistory)

                    ' An empty decoded line throws here; the Catch below then ends the read,
                    ' keeping the rows added so far and showing an error.
                    If text.Substring(0, 1) = "#" Then Continue While
                    lineSp = text.Split(SEP_CHAR)
                    If lineSp Is Nothing OrElse lineSp.Length < 1 Then Continue While

                    item = Nothing
                    ' The first field is the format version; only "1.0" is read, and other
                    ' versions give no row.
                    Select Case lineSp(0)
                        Case "1.0"
                            SplitHistory10(lineSp, item)
                    End Select

                    If item IsNot Nothing Then
                        ListViewHistory.Items.Add(item)
                        ' The key moves on when a row is added, or in SplitHistory10 when it drops
                        ' a line for a cell it cannot read. Comment lines and unknown versions leave
                        ' it unchanged, and AddHistory uses this same value as the key for the next
                        ' appended line.
                        LastLoadHistory = item.Text
                    End If
                End While
                reader.Close()
            End Using

            ' The last row read, which for an appended file is the newest result, is selected and
            ' scrolled into view.
            If item IsNot Nothing Then
                item.Selected = True
                ListViewHistory.EnsureVisible(item.Index)
            End If

        Catch ex As Exception
            ShowError("履歴ファイルの読み込みに失敗しました。")
        End Try

        ListViewHistory.ResumeLayout()
        MakeInformation()
        ' Only when the list was empty beforehand, every column but the last is sized to its
        ' header plus 10 pixels.
        If count = 0 Then
            For ii As Integer = 0 To ListViewHistory.Columns.Count - 2
                ListViewHistory.Columns(ii).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
                ListViewHistory.Columns(ii).Width += 10
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the summary line from the rows now in the list, so it must run after every reload.
    ''' </summary>
    Private Sub MakeInformation()
        Dim text As String = ""

        Dim sum As Integer = 0
        Dim solvedCharacters As New List(Of String)
        For Each Item As ListViewItem In ListViewHistory.Items
            Dim key As String = Item.SubItems(HistoryList.Character).Text
            ' A character counts toward Complete once, however often it was solved, and only if it
            ' is in the character dictionary.
            If Not solvedCharacters.Contains(key) AndAlso CharList.CharacterDictionary.ContainsKey(key) Then
                solvedCharacters.Add(key)
            End If
            ' Levels are read back from the "Lv." cell text.
            sum += CInt(Item.SubItems(HistoryList.Level).Text.Replace("Lv.", ""))
        Next

        ' Zeros are shown with no rows or an empty dictionary, which also avoids dividing by zero.
        If ListViewHistory.Items.Count = 0 OrElse CharList.CharacterDictionary.Count = 0 Then
            text += "Count: 0"
            text += "  Average: Lv.0"
            text += "  Complete: 0.0%"
        Else
            text += "Count: " & ListViewHistory.Items.Count
            ' Average level is rounded to even: a sum of 7 over 2 rows gives 3.5, shown as Lv.4.
            text += "  Average: Lv." & CInt(sum / ListViewHistory.Items.Count)
            ' Rounded down to two decimals: 3 of 1000 characters gives 0.3, shown as "0.3%".
            text += "  Complete: " & ToRoundDown(solvedCharacters.Count / CharList.CharacterDictionary.Count * 100, 2).ToString("0.0#") & "%"
        End If
        LabelInformation.Text = text
    End Sub

    Private Sub SplitHistory10(line As String(), ByRef item As ListViewItem)
        ' A line must have exactly one field per HistoryList10 member and start with "1.0";
        ' otherwise item stays Nothing and no row is added.
        Dim LineLength As Integer = [Enum].GetValues(GetType(HistoryList10)).Length
        If line Is Nothing OrElse
           line.Length <> LineLength OrElse
           line(0) <> "1.0" Then Return

        ' The file's field order (HistoryList10) is rearranged into the column order (HistoryList)
        ' by the order of these adds.
        item = New ListViewItem(line(HistoryList10.Date))
        Try
            item.SubItems.Add(line(HistoryList10.Character))
            item.SubItems.Add("Lv." & line(HistoryList10.Level))
            item.SubItems.Add(line(HistoryList10.Difficulty))
            ' Time is stored in milliseconds and shown in seconds, cut down to one decimal: 12345
            ' becomes "12.3 秒".
            item.SubItems.Add(ToRoundDown(CLng(line(HistoryList10.Time)) / 1000, 1).ToString("0.0") & " 秒")
            ' The tries column reads as tries over chances, such as "2/3".
            item.SubItems.Add(line(HistoryList10.TryCount) & "/" & line(HistoryList10.Chance))
            If line(HistoryList10.Wrong).Length = 0 Then
                item.SubItems.Add("")
            Else
                item.SubItems.Add(line(HistoryList10.Wrong))
            End If
            item.SubItems.Add(line(HistoryList10.Gaze))
            ' Grade and stroke count come from the character dictionary; unknown characters show
            ' "No Data" and "0 画" so the row keeps every column.
            If CharList.CharacterDictionary.ContainsKey(line(HistoryList10.Character)) Then
                Dim chardata As FormChar.CharacterData = CharList.CharacterDictionary(line(HistoryList10.Character))
                If chardata.Grade <= 6 Then
                    item.SubItems.Add("小学" & chardata.Grade & "年")
                Else
                    item.SubItems.Add("中学以上")
                End If
                item.SubItems.Add(chardata.Stroke & " 画")
            Else
                item.SubItems.Add("No Data")
                item.SubItems.Add("0 画")
            End If
            item.SubItems.Add(line(HistoryList10.Version))
        Catch ex As Exception
            ' A line with a cell that cannot be read gives no row, but its date stays the key of
            ' the next line, as it was when that line was written.
            LastLoadHistory = item.Text
            item = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 履歴を追加する
    ''' </summary>
    Private Sub AddHistory()
        ' Only a round the panel reports as Gameover, the solved state, is recorded.
        If game Is Nothing OrElse
           game.Status <> GamePanel.StatusList.Gameover Then Return
        ' An empty key falls back to the first-line key, as for a new file.
        If LastLoadHistory Is Nothing OrElse
           LastLoadHistory.Length = 0 Then LastLoadHistory = HISTORY_PASS

        'データ作成
        Dim line As String = ""
        Try
            ' Fields are written in HistoryList10 order, starting with the Major.Minor version,
            ' which SplitHistory10 reads back only when it is "1.0".
            line &= My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & SEP_CHAR
            ' The date is written in the form the next line's key will take after LoadHistory
            ' reads this row back.
            line &= Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & SEP_CHAR
            line &= game.CorrectAnswer & SEP_CHAR
            line &= Setting.Level & SEP_CHAR
            line &= Setting.Difficulty & SEP_CHAR
            line &= Setting.Chance.ToString & SEP_CHAR
            line &= game.Time.ToString & SEP_CHAR
            line &= TryCount.ToString & SEP_CHAR
            line &= FailureCharacters & SEP_CHAR
            ' Gaze fractions are stored as whole percentages, for example "X:25% Y:70%".
            line &= "X:" & CInt(game.Gaze.X * 100) & "% Y:" & CInt(game.Gaze.Y * 100) & "%"
        Catch ex As Exception
            ShowError("履歴データの作成に失敗しました。")
            Return
        End Try

        'ファイル書き込み
        Try
            ' Append mode, so a missing file is created and older lines stay as written.
            Using writer As New IO.StreamWriter(SaveFilePath, True, System.Text.Encoding.Default)
                ' Encoded with the key left by the last reload; ButtonAnswer_Click reloads right
                ' after, which moves the key to this row's date.
                writer.WriteLine(EncryptString(line, LastLoadHistory))
                writer.Close()
            End Using
        Catch ex As Exception
            ShowError("履歴をファイルへ書き込む際にエラーが発生しました。")
        End Try
    End Sub

    Private Sub CopyHistory()
        ' Copies only when exactly one row is selected, which MultiSelect = False allows.
        If ListViewHistory.SelectedItems.Count <> 1 Then Return
        With ListViewHistory.SelectedItems(0)
            Const div As String = " "
            ' Copied text is the character, the level and the time in full-width brackets, for
            ' example "漢 Lv.3（12.3 秒）".
            Dim text As String = .SubItems(HistoryList.Character).Text & div & .SubItems(HistoryList.Level).Text & "（" & .SubItems(HistoryList.Time).Text & "）"
            Dim result As DialogResult = MsgBox("この結果をクリップボードにコピーします。" & vbCrLf & text, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")
            ' The clipboard is written only when the user confirms the dialog.
            If result = DialogResult.OK Then
                Clipboard.SetText(text)
            End If
        End With
    End Sub
End Class
