Imports System.IO

''' <summary>
''' Drives FormMain as a player does: buttons, track bars and the answer box.
''' </summary>
Public Class FormMainTests
    Implements IDisposable

    ''' <summary>
    ''' Path where FormMain keeps its history; ShowMain asserts the form uses this same path, so
    ''' deleting it really empties the history.
    ''' </summary>
    Private ReadOnly SaveFile As String = Application.StartupPath & "\history.txt"
    Private ReadOnly Forms As New List(Of Form)

    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so this runs before every test; the start test
    ''' relies on it when it expects Count 0.
    ''' </summary>
    Public Sub New()
        File.Delete(SaveFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Forms
            f.Dispose()
        Next
        File.Delete(SaveFile)
    End Sub

    ''' <summary>
    ''' Adds the form to Forms before the path assertion, so it is still disposed if that assertion
    ''' fails.
    ''' </summary>
    Private Function ShowMain() As FormMain
        Dim main As New FormMain
        Forms.Add(main)
        Assert.Equal(SaveFile, main.SaveFilePath)
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Types into the answer box and clicks Answer; the same route carries kanji guesses and typed
    ''' commands such as "characters", "max" or "start".
    ''' </summary>
    Private Shared Sub Answer(main As FormMain, text As String)
        main.TextBoxAnswer.Text = text
        main.ButtonAnswer.PerformClick()
    End Sub

    ''' <summary>
    ''' The round's GamePanel in the right split panel, or Nothing when no round is shown;
    ''' SingleOrDefault would throw on two.
    ''' </summary>
    Private Shared Function Game(main As FormMain) As GamePanel
        Return main.SplitContainerLR.Panel2.Controls.OfType(Of GamePanel)().SingleOrDefault()
    End Function

    ''' <summary>
    ''' Opens the character list by typed command; Single fails unless exactly one FormChar is
    ''' owned, so repeat calls must reuse the same form.
    ''' </summary>
    Private Shared Function ShowCharacters(main As FormMain) As FormChar
        Answer(main, "characters")
        Return main.OwnedForms.OfType(Of FormChar)().Single()
    End Function

    <Fact>
    Public Sub StartShowsHelpEmptyInformationAndCharacterList()
        Dim main As FormMain = ShowMain()

        Assert.StartsWith("KanjiLab version 1.0", main.TextBoxHelp.Text)
        Assert.DoesNotContain("{", main.TextBoxHelp.Text)
        Assert.Equal("Count: 0  Average: Lv.0  Complete: 0.0%", main.LabelInformation.Text)
        Assert.Equal(0, main.ListViewHistory.Items.Count)

        Dim list As FormChar = ShowCharacters(main)
        Assert.True(list.Visible)
        Assert.Equal(70, list.ListViewCharacters.Items.Count)
        Dim row As ListViewItem = list.ListViewCharacters.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "鬱")
        ' Columns are character, stroke count and grade; the fourth column only has to be positive
        ' here.
        Assert.Equal({"鬱", "29", "7"}, {row.SubItems(0).Text, row.SubItems(1).Text, row.SubItems(2).Text})
        Assert.True(CInt(row.SubItems(3).Text) > 0)
    End Sub

    <Fact>
    Public Sub SettingsSetLabelsAndStartCaption()
        Dim main As FormMain = ShowMain()
        Assert.Equal("Lv.43 &Start", main.ButtonStart.Text)
        Assert.Equal({"文字の難易度： 小学6年", "フォーカスのサイズ： 普通", "ノイズの量（前）： 0%", "ノイズの量（後）： 75%", "回答権： 2回"}, Labels(main))

        ' The first Advance drops answer chances to one, which raises the level from 43 to 45; the
        ' second raises the back noise to its top, 100%.
        main.ButtonAdvance.PerformClick()
        Assert.Equal("回答権： 1回のみ", main.LabelSetting5.Text)
        Assert.Equal("Lv.45 &Start", main.ButtonStart.Text)
        main.ButtonAdvance.PerformClick()
        Assert.Equal("ノイズの量（後）： 100%", main.LabelSetting4.Text)

        main.TrackBarChar.Value = 7
        main.TrackBarSize.Value = 1
        Assert.Equal("文字の難易度： 中学以上", main.LabelSetting1.Text)
        Assert.Equal("フォーカスのサイズ： 最大", main.LabelSetting2.Text)
        Assert.Equal("Lv.27 &Start", main.ButtonStart.Text)

        ' Random keeps the size bar within 2 to 8, so the size label never shows the extreme
        ' wording used at size 1.
        main.ButtonRandom.PerformClick()
        Assert.InRange(main.TrackBarSize.Value, 2, 8)
        Assert.DoesNotContain("最", main.LabelSetting2.Text)

        main.ButtonDefault.PerformClick()
        Assert.Equal("Lv.43 &Start", main.ButtonStart.Text)
    End Sub

    <Fact>
    Public Sub RightAnswerEndsRoundAndWritesHistory()
        Dim main As FormMain = ShowMain()
        main.ButtonStart.PerformClick()
        Dim panel As GamePanel = Game(main)
        Assert.Equal(GamePanel.StatusList.Play, panel.Status)
        Assert.Equal("Lv.43 &Cancel", main.ButtonStart.Text)

        ' A right guess on the first try ends the round at once, reports 1 of 2 tries used, shows
        ' a tip and empties the answer box.
        Answer(main, panel.CorrectAnswer)
        Assert.Equal(GamePanel.StatusList.Gameover, panel.Status)
        Assert.Equal("回答回数：1/2（正解！）", main.LabelChance.Text)
        Assert.StartsWith("【Tips】 ", main.LabelTips.Text)
        Assert.Equal("", main.TextBoxAnswer.Text)

        ' The history file holds one encrypted line for the won round; the first line opens with
        ' the key "history".
        Dim fields As String() = BaseStatic.DecryptString(File.ReadAllLines(SaveFile).Single(), "history").Split(","c)
        Assert.Equal(10, fields.Length)
        ' Field 3 is the level and 4 the difficulty name; fields 7 and 5 give tries used over
        ' tries allowed, and field 9 holds X and Y percentages.
        Assert.Equal({"1.0", panel.CorrectAnswer, "43", "Default", "2", "1", ""}, {fields(0), fields(2), fields(3), fields(4), fields(5), fields(7), fields(8)})
        Assert.Matches("^X:\d+% Y:\d+%$", fields(9))

        Dim row As ListViewItem = main.ListViewHistory.Items.Cast(Of ListViewItem).Single()
        Dim stroke As Integer = ShowCharacters(main).CharacterDictionary(panel.CorrectAnswer).Stroke
        Assert.Equal({fields(1), panel.CorrectAnswer, "Lv.43", "1/2", "小学6年", stroke & " 画", "1.0"},
                     {row.Text, row.SubItems(1).Text, row.SubItems(2).Text, row.SubItems(5).Text, row.SubItems(8).Text, row.SubItems(9).Text, row.SubItems(10).Text})
        ' Completion is 1 of the 70 listed characters, 1.428…%, cut rather than rounded to 1.42.
        Assert.Equal("Count: 1  Average: Lv.43  Complete: 1.42%", main.LabelInformation.Text)
    End Sub

    <Fact>
    Public Sub WrongAnswersAndAnswerBoxChecks()
        Dim main As FormMain = ShowMain()
        Answer(main, "山")
        Assert.Equal("(ゲームを開始して下さい)", main.TextBoxAnswer.Text)

        main.ButtonStart.PerformClick()
        Assert.Equal("(ここに回答を入力)", main.TextBoxAnswer.Text)
        ' Each entry maps an input to what the box shows afterwards; only a single kanji counts as
        ' a guess.
        Dim checks As New Dictionary(Of String, String) From {
            {"", "(ここに回答を入力)"},
            {"山川", "(正解は全角1文字です)"},
            {"a", "(正解は全角1文字です)"},
            {"あ", "(正解は漢字1文字です)"},
            {"猫", "猫(不正解)"}}
        For Each check As KeyValuePair(Of String, String) In checks
            Answer(main, check.Key)
            Assert.Equal(check.Value, main.TextBoxAnswer.Text)
        Next
        ' Of all those inputs only the wrong kanji used a try, so one of two is spent.
        Assert.Equal("回答回数：1/2", main.LabelChance.Text)
        Answer(main, "犬")
        Assert.Equal("回答回数：2/2（ゲームオーバー）", main.LabelChance.Text)
        Answer(main, Game(main).CorrectAnswer)
        Assert.Equal("(回答権がありません)", main.TextBoxAnswer.Text)

        ' Start on a lost round removes the panel; typed start and cancel then open and close
        ' another, and neither round writes a history line.
        main.ButtonStart.PerformClick()
        Assert.Null(Game(main))
        Assert.Equal("Lv.43 &Start", main.ButtonStart.Text)
        Answer(main, "start")
        Answer(main, "cancel")
        Assert.Null(Game(main))
        Assert.False(File.Exists(SaveFile))
    End Sub

    <Fact>
    Public Sub HistoryIsReloadedAndSortedByColumnValue()
        Dim main As FormMain = ShowMain()
        main.ButtonStart.PerformClick()
        Answer(main, Game(main).CorrectAnswer)
        main.ButtonStart.PerformClick()
        Answer(main, "min")
        Answer(main, "advance")
        Assert.Equal("Lv.5 &Start", main.ButtonStart.Text)
        main.ButtonStart.PerformClick()
        Answer(main, Game(main).CorrectAnswer)

        Dim lines As String() = File.ReadAllLines(SaveFile)
        ' The first line decrypts with "history" and the second with field 1 of the first, so
        ' lines can only be read in order.
        Dim first As String() = BaseStatic.DecryptString(lines(0), "history").Split(","c)
        Assert.Equal("5", BaseStatic.DecryptString(lines(1), first(1)).Split(","c)(3))

        ' A second form rebuilds both rows from the file; the average is (43 + 5) / 2 = 24 and
        ' completion 2 of 70, 2.857…%, cut to 2.85.
        Dim reloaded As FormMain = ShowMain()
        Assert.Equal(2, reloaded.ListViewHistory.Items.Count)
        Assert.Equal("Count: 2  Average: Lv.24  Complete: 2.85%", reloaded.LabelInformation.Text)
        ' The first click on the level column sorts ascending by number, putting Lv.5 before Lv.43
        ' where text order would not; the second click reverses it.
        ClickColumn(reloaded, 2)
        Assert.Equal({"Lv.5", "Lv.43"}, LevelColumn(reloaded))
        ClickColumn(reloaded, 2)
        Assert.Equal({"Lv.43", "Lv.5"}, LevelColumn(reloaded))
    End Sub

    ''' <summary>
    ''' Raises the list's ColumnClick as a header click would, by calling the protected
    ''' OnColumnClick through reflection.
    ''' </summary>
    Private Shared Sub ClickColumn(main As FormMain, column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(main.ListViewHistory, {New ColumnClickEventArgs(column)})
    End Sub

    Private Shared Function LevelColumn(main As FormMain) As String()
        Return main.ListViewHistory.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToArray()
    End Function

    <Fact>
    Public Sub TypedCommandsDriveTheForm()
        Dim main As FormMain = ShowMain()
        ' max, min and mid set the five bars to their top, bottom and middle values and clear the
        ' box; mid equals the Middle setting at level 44.
        Answer(main, "max")
        Assert.Equal({7, 9, 4, 4, 3}, Bars(main))
        Assert.Equal("", main.TextBoxAnswer.Text)
        Answer(main, "min")
        Assert.Equal({1, 1, 0, 0, 1}, Bars(main))
        Answer(main, "mid")
        Assert.Equal({4, 5, 2, 2, 2}, Bars(main))
        Answer(main, "name")
        Assert.Equal("Lv.44 (Middle) &Start", main.ButtonStart.Text)
        Answer(main, "level")
        Assert.Equal("Middle &Start", main.ButtonStart.Text)
        main.BackColor = Color.White
        Answer(main, "reset")
        Assert.Equal(Color.FromArgb(50, 50, 50).ToArgb(), main.BackColor.ToArgb())
        Answer(main, "start")
        Assert.NotNull(Game(main))
        Answer(main, "finish")
        Assert.Null(Game(main))
        Answer(main, "end")
        Assert.True(main.IsDisposed)
    End Sub

    Private Shared Function Bars(main As FormMain) As Integer()
        Return {main.TrackBarChar.Value, main.TrackBarSize.Value, main.TrackBarNoiseF.Value, main.TrackBarNoiseB.Value, main.TrackBarChance.Value}
    End Function

    <Fact>
    Public Sub SoundButtonStepsThroughModes()
        Dim main As FormMain = ShowMain()
        Dim captions As New List(Of String) From {main.ButtonSound.Text}
        For i As Integer = 1 To 4
            ' Each click steps to the next of four sound modes, and the fourth click wraps back to
            ' ON.
            main.ButtonSound.PerformClick()
            captions.Add(main.ButtonSound.Text)
        Next
        Assert.Equal({"サウンド： ON", "サウンド： フィードバックのみOFF", "サウンド： エラー音のみON", "サウンド： OFF", "サウンド： ON"}, captions)
    End Sub

    <Fact>
    Public Sub CharacterListSearchesAndHidesOnClose()
        Dim main As FormMain = ShowMain()
        Dim list As FormChar = ShowCharacters(main)
        Dim searches As New Dictionary(Of String, String) From {
            {"", "(検索する1文字を入力して下さい)"},
            {"山川", "(検索する1文字を入力して下さい)"},
            {"猫", "(文字が見つかりませんでした)"},
            {"森", "森"}}
        ' Empty or multi-character input and unknown characters leave a message in the box; a
        ' listed character stays there and its row is selected.
        For Each search As KeyValuePair(Of String, String) In searches
            list.TextBoxSearch.Text = search.Key
            list.ButtonSearch.PerformClick()
            Assert.Equal(search.Value, list.TextBoxSearch.Text)
        Next
        Assert.Equal("森", list.ListViewCharacters.SelectedItems.Cast(Of ListViewItem).Single().Text)

        ' Closing only hides the list, and the next characters command shows the same instance
        ' again.
        list.Close()
        Assert.False(list.Visible)
        Assert.False(list.IsDisposed)
        Assert.Same(list, ShowCharacters(main))
        Assert.True(list.Visible)
    End Sub

    Private Shared Function Labels(main As FormMain) As String()
        Return {main.LabelSetting1.Text, main.LabelSetting2.Text, main.LabelSetting3.Text, main.LabelSetting4.Text, main.LabelSetting5.Text}
    End Function
End Class
