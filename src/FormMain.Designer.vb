<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonDefault = New System.Windows.Forms.Button()
        Me.TrackBarChar = New System.Windows.Forms.TrackBar()
        Me.LabelSetting1 = New System.Windows.Forms.Label()
        Me.LabelSetting3 = New System.Windows.Forms.Label()
        Me.TrackBarNoiseF = New System.Windows.Forms.TrackBar()
        Me.TrackBarSize = New System.Windows.Forms.TrackBar()
        Me.LabelSetting2 = New System.Windows.Forms.Label()
        Me.LabelSetting4 = New System.Windows.Forms.Label()
        Me.TrackBarNoiseB = New System.Windows.Forms.TrackBar()
        Me.ListViewHistory = New System.Windows.Forms.ListView()
        Me.TableLayoutPanelTop = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonRandom = New System.Windows.Forms.Button()
        Me.ButtonAdvance = New System.Windows.Forms.Button()
        Me.SplitContainerLR = New System.Windows.Forms.SplitContainer()
        Me.LabelTips = New System.Windows.Forms.Label()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.TrackBarChance = New System.Windows.Forms.TrackBar()
        Me.LabelSetting5 = New System.Windows.Forms.Label()
        Me.LabelChance = New System.Windows.Forms.Label()
        Me.TableLayoutPanelAnswer = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonAnswer = New System.Windows.Forms.Button()
        Me.TextBoxAnswer = New System.Windows.Forms.TextBox()
        Me.ButtonSound = New System.Windows.Forms.Button()
        Me.SplitContainerTitle = New System.Windows.Forms.SplitContainer()
        Me.LabelInformation = New System.Windows.Forms.Label()
        Me.TextBoxHelp = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.TrackBarChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarNoiseF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarNoiseB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelTop.SuspendLayout()
        CType(Me.SplitContainerLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLR.Panel1.SuspendLayout()
        Me.SplitContainerLR.Panel2.SuspendLayout()
        Me.SplitContainerLR.SuspendLayout()
        CType(Me.TrackBarChance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelAnswer.SuspendLayout()
        CType(Me.SplitContainerTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerTitle.Panel1.SuspendLayout()
        Me.SplitContainerTitle.Panel2.SuspendLayout()
        Me.SplitContainerTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDefault
        '
        Me.ButtonDefault.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDefault.FlatAppearance.BorderSize = 0
        Me.ButtonDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDefault.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonDefault.ForeColor = System.Drawing.Color.White
        Me.ButtonDefault.Location = New System.Drawing.Point(0, 0)
        Me.ButtonDefault.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonDefault.Name = "ButtonDefault"
        Me.ButtonDefault.Size = New System.Drawing.Size(79, 34)
        Me.ButtonDefault.TabIndex = 0
        Me.ButtonDefault.Text = "&Default"
        Me.ButtonDefault.UseVisualStyleBackColor = False
        '
        'TrackBarChar
        '
        Me.TrackBarChar.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.TrackBarChar.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBarChar.LargeChange = 1
        Me.TrackBarChar.Location = New System.Drawing.Point(0, 65)
        Me.TrackBarChar.Maximum = 7
        Me.TrackBarChar.Minimum = 1
        Me.TrackBarChar.Name = "TrackBarChar"
        Me.TrackBarChar.Size = New System.Drawing.Size(239, 45)
        Me.TrackBarChar.TabIndex = 3
        Me.TrackBarChar.TickFrequency = 3
        Me.TrackBarChar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBarChar.Value = 1
        '
        'LabelSetting1
        '
        Me.LabelSetting1.AutoSize = True
        Me.LabelSetting1.Cursor = System.Windows.Forms.Cursors.Help
        Me.LabelSetting1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSetting1.ForeColor = System.Drawing.Color.Silver
        Me.LabelSetting1.Location = New System.Drawing.Point(0, 53)
        Me.LabelSetting1.Name = "LabelSetting1"
        Me.LabelSetting1.Size = New System.Drawing.Size(81, 12)
        Me.LabelSetting1.TabIndex = 1
        Me.LabelSetting1.Text = "文字の難易度："
        '
        'LabelSetting3
        '
        Me.LabelSetting3.AutoSize = True
        Me.LabelSetting3.Cursor = System.Windows.Forms.Cursors.Help
        Me.LabelSetting3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSetting3.ForeColor = System.Drawing.Color.Silver
        Me.LabelSetting3.Location = New System.Drawing.Point(0, 167)
        Me.LabelSetting3.Name = "LabelSetting3"
        Me.LabelSetting3.Size = New System.Drawing.Size(84, 12)
        Me.LabelSetting3.TabIndex = 1
        Me.LabelSetting3.Text = "ノイズの量（前）："
        '
        'TrackBarNoiseF
        '
        Me.TrackBarNoiseF.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.TrackBarNoiseF.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBarNoiseF.LargeChange = 1
        Me.TrackBarNoiseF.Location = New System.Drawing.Point(0, 179)
        Me.TrackBarNoiseF.Maximum = 4
        Me.TrackBarNoiseF.Name = "TrackBarNoiseF"
        Me.TrackBarNoiseF.Size = New System.Drawing.Size(239, 45)
        Me.TrackBarNoiseF.TabIndex = 5
        Me.TrackBarNoiseF.TickFrequency = 2
        Me.TrackBarNoiseF.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'TrackBarSize
        '
        Me.TrackBarSize.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.TrackBarSize.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBarSize.LargeChange = 1
        Me.TrackBarSize.Location = New System.Drawing.Point(0, 122)
        Me.TrackBarSize.Maximum = 9
        Me.TrackBarSize.Minimum = 1
        Me.TrackBarSize.Name = "TrackBarSize"
        Me.TrackBarSize.Size = New System.Drawing.Size(239, 45)
        Me.TrackBarSize.TabIndex = 4
        Me.TrackBarSize.TickFrequency = 4
        Me.TrackBarSize.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBarSize.Value = 1
        '
        'LabelSetting2
        '
        Me.LabelSetting2.AutoSize = True
        Me.LabelSetting2.Cursor = System.Windows.Forms.Cursors.Help
        Me.LabelSetting2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSetting2.ForeColor = System.Drawing.Color.Silver
        Me.LabelSetting2.Location = New System.Drawing.Point(0, 110)
        Me.LabelSetting2.Name = "LabelSetting2"
        Me.LabelSetting2.Size = New System.Drawing.Size(94, 12)
        Me.LabelSetting2.TabIndex = 1
        Me.LabelSetting2.Text = "フォーカスのサイズ："
        '
        'LabelSetting4
        '
        Me.LabelSetting4.AutoSize = True
        Me.LabelSetting4.Cursor = System.Windows.Forms.Cursors.Help
        Me.LabelSetting4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSetting4.ForeColor = System.Drawing.Color.Silver
        Me.LabelSetting4.Location = New System.Drawing.Point(0, 224)
        Me.LabelSetting4.Name = "LabelSetting4"
        Me.LabelSetting4.Size = New System.Drawing.Size(84, 12)
        Me.LabelSetting4.TabIndex = 1
        Me.LabelSetting4.Text = "ノイズの量（後）："
        '
        'TrackBarNoiseB
        '
        Me.TrackBarNoiseB.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.TrackBarNoiseB.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBarNoiseB.LargeChange = 1
        Me.TrackBarNoiseB.Location = New System.Drawing.Point(0, 236)
        Me.TrackBarNoiseB.Maximum = 4
        Me.TrackBarNoiseB.Name = "TrackBarNoiseB"
        Me.TrackBarNoiseB.Size = New System.Drawing.Size(239, 45)
        Me.TrackBarNoiseB.TabIndex = 6
        Me.TrackBarNoiseB.TickFrequency = 2
        Me.TrackBarNoiseB.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'ListViewHistory
        '
        Me.ListViewHistory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewHistory.FullRowSelect = True
        Me.ListViewHistory.HideSelection = False
        Me.ListViewHistory.LabelWrap = False
        Me.ListViewHistory.Location = New System.Drawing.Point(0, 0)
        Me.ListViewHistory.Margin = New System.Windows.Forms.Padding(0)
        Me.ListViewHistory.MultiSelect = False
        Me.ListViewHistory.Name = "ListViewHistory"
        Me.ListViewHistory.Size = New System.Drawing.Size(688, 359)
        Me.ListViewHistory.TabIndex = 2
        Me.ListViewHistory.UseCompatibleStateImageBehavior = False
        Me.ListViewHistory.View = System.Windows.Forms.View.Details
        '
        'TableLayoutPanelTop
        '
        Me.TableLayoutPanelTop.ColumnCount = 3
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanelTop.Controls.Add(Me.ButtonRandom, 1, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.ButtonDefault, 0, 0)
        Me.TableLayoutPanelTop.Controls.Add(Me.ButtonAdvance, 2, 0)
        Me.TableLayoutPanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanelTop.Location = New System.Drawing.Point(0, 19)
        Me.TableLayoutPanelTop.Name = "TableLayoutPanelTop"
        Me.TableLayoutPanelTop.RowCount = 1
        Me.TableLayoutPanelTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelTop.Size = New System.Drawing.Size(239, 34)
        Me.TableLayoutPanelTop.TabIndex = 5
        '
        'ButtonRandom
        '
        Me.ButtonRandom.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonRandom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonRandom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonRandom.FlatAppearance.BorderSize = 0
        Me.ButtonRandom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRandom.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonRandom.ForeColor = System.Drawing.Color.White
        Me.ButtonRandom.Location = New System.Drawing.Point(79, 0)
        Me.ButtonRandom.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonRandom.Name = "ButtonRandom"
        Me.ButtonRandom.Size = New System.Drawing.Size(79, 34)
        Me.ButtonRandom.TabIndex = 1
        Me.ButtonRandom.Text = "&Random"
        Me.ButtonRandom.UseVisualStyleBackColor = False
        '
        'ButtonAdvance
        '
        Me.ButtonAdvance.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonAdvance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAdvance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonAdvance.FlatAppearance.BorderSize = 0
        Me.ButtonAdvance.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAdvance.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonAdvance.ForeColor = System.Drawing.Color.White
        Me.ButtonAdvance.Location = New System.Drawing.Point(158, 0)
        Me.ButtonAdvance.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAdvance.Name = "ButtonAdvance"
        Me.ButtonAdvance.Size = New System.Drawing.Size(81, 34)
        Me.ButtonAdvance.TabIndex = 2
        Me.ButtonAdvance.Text = "&Advance"
        Me.ButtonAdvance.UseVisualStyleBackColor = False
        '
        'SplitContainerLR
        '
        Me.SplitContainerLR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLR.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLR.Location = New System.Drawing.Point(10, 10)
        Me.SplitContainerLR.Name = "SplitContainerLR"
        '
        'SplitContainerLR.Panel1
        '
        Me.SplitContainerLR.Panel1.AutoScroll = True
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelTips)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.ButtonStart)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TrackBarChance)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelSetting5)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TrackBarNoiseB)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelSetting4)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TrackBarNoiseF)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelSetting3)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TrackBarSize)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelSetting2)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TrackBarChar)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelSetting1)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.LabelChance)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TableLayoutPanelAnswer)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.TableLayoutPanelTop)
        Me.SplitContainerLR.Panel1.Controls.Add(Me.ButtonSound)
        '
        'SplitContainerLR.Panel2
        '
        Me.SplitContainerLR.Panel2.Controls.Add(Me.SplitContainerTitle)
        Me.SplitContainerLR.Size = New System.Drawing.Size(931, 546)
        Me.SplitContainerLR.SplitterDistance = 239
        Me.SplitContainerLR.TabIndex = 6
        '
        'LabelTips
        '
        Me.LabelTips.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelTips.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTips.ForeColor = System.Drawing.Color.Silver
        Me.LabelTips.Location = New System.Drawing.Point(0, 383)
        Me.LabelTips.Name = "LabelTips"
        Me.LabelTips.Size = New System.Drawing.Size(239, 110)
        Me.LabelTips.TabIndex = 15
        Me.LabelTips.Text = "Tips"
        '
        'ButtonStart
        '
        Me.ButtonStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonStart.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonStart.FlatAppearance.BorderSize = 0
        Me.ButtonStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonStart.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonStart.ForeColor = System.Drawing.Color.White
        Me.ButtonStart.Location = New System.Drawing.Point(0, 338)
        Me.ButtonStart.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(239, 45)
        Me.ButtonStart.TabIndex = 8
        Me.ButtonStart.Text = "&START"
        Me.ButtonStart.UseVisualStyleBackColor = False
        '
        'TrackBarChance
        '
        Me.TrackBarChance.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.TrackBarChance.Dock = System.Windows.Forms.DockStyle.Top
        Me.TrackBarChance.LargeChange = 1
        Me.TrackBarChance.Location = New System.Drawing.Point(0, 293)
        Me.TrackBarChance.Maximum = 6
        Me.TrackBarChance.Name = "TrackBarChance"
        Me.TrackBarChance.Size = New System.Drawing.Size(239, 45)
        Me.TrackBarChance.TabIndex = 7
        Me.TrackBarChance.TickFrequency = 3
        Me.TrackBarChance.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'LabelSetting5
        '
        Me.LabelSetting5.AutoSize = True
        Me.LabelSetting5.Cursor = System.Windows.Forms.Cursors.Help
        Me.LabelSetting5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSetting5.ForeColor = System.Drawing.Color.Silver
        Me.LabelSetting5.Location = New System.Drawing.Point(0, 281)
        Me.LabelSetting5.Name = "LabelSetting5"
        Me.LabelSetting5.Size = New System.Drawing.Size(47, 12)
        Me.LabelSetting5.TabIndex = 1
        Me.LabelSetting5.Text = "回答権："
        '
        'LabelChance
        '
        Me.LabelChance.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelChance.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelChance.ForeColor = System.Drawing.Color.Silver
        Me.LabelChance.Location = New System.Drawing.Point(0, 493)
        Me.LabelChance.Name = "LabelChance"
        Me.LabelChance.Size = New System.Drawing.Size(239, 24)
        Me.LabelChance.TabIndex = 14
        Me.LabelChance.Text = "Label1"
        Me.LabelChance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanelAnswer
        '
        Me.TableLayoutPanelAnswer.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanelAnswer.ColumnCount = 2
        Me.TableLayoutPanelAnswer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelAnswer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanelAnswer.Controls.Add(Me.ButtonAnswer, 1, 0)
        Me.TableLayoutPanelAnswer.Controls.Add(Me.TextBoxAnswer, 0, 0)
        Me.TableLayoutPanelAnswer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanelAnswer.Location = New System.Drawing.Point(0, 517)
        Me.TableLayoutPanelAnswer.Name = "TableLayoutPanelAnswer"
        Me.TableLayoutPanelAnswer.RowCount = 1
        Me.TableLayoutPanelAnswer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelAnswer.Size = New System.Drawing.Size(239, 29)
        Me.TableLayoutPanelAnswer.TabIndex = 3
        '
        'ButtonAnswer
        '
        Me.ButtonAnswer.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonAnswer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonAnswer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonAnswer.FlatAppearance.BorderSize = 0
        Me.ButtonAnswer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAnswer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonAnswer.ForeColor = System.Drawing.Color.White
        Me.ButtonAnswer.Location = New System.Drawing.Point(159, 0)
        Me.ButtonAnswer.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonAnswer.Name = "ButtonAnswer"
        Me.ButtonAnswer.Size = New System.Drawing.Size(80, 29)
        Me.ButtonAnswer.TabIndex = 10
        Me.ButtonAnswer.Text = "&Judge"
        Me.ButtonAnswer.UseVisualStyleBackColor = False
        '
        'TextBoxAnswer
        '
        Me.TextBoxAnswer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxAnswer.BackColor = System.Drawing.Color.White
        Me.TextBoxAnswer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxAnswer.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxAnswer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TextBoxAnswer.HideSelection = False
        Me.TextBoxAnswer.Location = New System.Drawing.Point(3, 7)
        Me.TextBoxAnswer.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TextBoxAnswer.Name = "TextBoxAnswer"
        Me.TextBoxAnswer.Size = New System.Drawing.Size(153, 15)
        Me.TextBoxAnswer.TabIndex = 9
        Me.TextBoxAnswer.WordWrap = False
        '
        'ButtonSound
        '
        Me.ButtonSound.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButtonSound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSound.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonSound.FlatAppearance.BorderSize = 0
        Me.ButtonSound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSound.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSound.ForeColor = System.Drawing.Color.White
        Me.ButtonSound.Location = New System.Drawing.Point(0, 0)
        Me.ButtonSound.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonSound.Name = "ButtonSound"
        Me.ButtonSound.Size = New System.Drawing.Size(239, 19)
        Me.ButtonSound.TabIndex = 16
        Me.ButtonSound.Text = "サウンド：OFF"
        Me.ButtonSound.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSound.UseVisualStyleBackColor = False
        '
        'SplitContainerTitle
        '
        Me.SplitContainerTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerTitle.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerTitle.Name = "SplitContainerTitle"
        Me.SplitContainerTitle.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerTitle.Panel1
        '
        Me.SplitContainerTitle.Panel1.Controls.Add(Me.ListViewHistory)
        Me.SplitContainerTitle.Panel1.Controls.Add(Me.LabelInformation)
        '
        'SplitContainerTitle.Panel2
        '
        Me.SplitContainerTitle.Panel2.Controls.Add(Me.TextBoxHelp)
        Me.SplitContainerTitle.Size = New System.Drawing.Size(688, 546)
        Me.SplitContainerTitle.SplitterDistance = 381
        Me.SplitContainerTitle.TabIndex = 3
        '
        'LabelInformation
        '
        Me.LabelInformation.BackColor = System.Drawing.Color.White
        Me.LabelInformation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelInformation.Location = New System.Drawing.Point(0, 359)
        Me.LabelInformation.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelInformation.Name = "LabelInformation"
        Me.LabelInformation.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LabelInformation.Size = New System.Drawing.Size(688, 22)
        Me.LabelInformation.TabIndex = 3
        Me.LabelInformation.Text = "Label1"
        Me.LabelInformation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHelp
        '
        Me.TextBoxHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxHelp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxHelp.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBoxHelp.Multiline = True
        Me.TextBoxHelp.Name = "TextBoxHelp"
        Me.TextBoxHelp.ReadOnly = True
        Me.TextBoxHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxHelp.Size = New System.Drawing.Size(688, 161)
        Me.TextBoxHelp.TabIndex = 0
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(951, 566)
        Me.Controls.Add(Me.SplitContainerLR)
        Me.Name = "FormMain"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "漢字Lab"
        CType(Me.TrackBarChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarNoiseF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarNoiseB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelTop.ResumeLayout(False)
        Me.SplitContainerLR.Panel1.ResumeLayout(False)
        Me.SplitContainerLR.Panel1.PerformLayout()
        Me.SplitContainerLR.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLR.ResumeLayout(False)
        CType(Me.TrackBarChance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelAnswer.ResumeLayout(False)
        Me.TableLayoutPanelAnswer.PerformLayout()
        Me.SplitContainerTitle.Panel1.ResumeLayout(False)
        Me.SplitContainerTitle.Panel2.ResumeLayout(False)
        Me.SplitContainerTitle.Panel2.PerformLayout()
        CType(Me.SplitContainerTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonDefault As System.Windows.Forms.Button
    Friend WithEvents TrackBarChar As System.Windows.Forms.TrackBar
    Friend WithEvents LabelSetting1 As System.Windows.Forms.Label
    Friend WithEvents TrackBarNoiseF As System.Windows.Forms.TrackBar
    Friend WithEvents LabelSetting3 As System.Windows.Forms.Label
    Friend WithEvents TrackBarSize As System.Windows.Forms.TrackBar
    Friend WithEvents LabelSetting2 As System.Windows.Forms.Label
    Friend WithEvents TrackBarNoiseB As System.Windows.Forms.TrackBar
    Friend WithEvents LabelSetting4 As System.Windows.Forms.Label
    Friend WithEvents ListViewHistory As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanelTop As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonRandom As System.Windows.Forms.Button
    Friend WithEvents SplitContainerLR As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBoxAnswer As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAnswer As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonAdvance As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanelAnswer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TrackBarChance As System.Windows.Forms.TrackBar
    Friend WithEvents LabelSetting5 As System.Windows.Forms.Label
    Friend WithEvents SplitContainerTitle As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBoxHelp As System.Windows.Forms.TextBox
    Friend WithEvents LabelChance As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LabelInformation As System.Windows.Forms.Label
    Friend WithEvents LabelTips As System.Windows.Forms.Label
    Friend WithEvents ButtonSound As System.Windows.Forms.Button

End Class
