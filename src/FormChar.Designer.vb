<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormChar
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.TableLayoutPanelBottom = New System.Windows.Forms.TableLayoutPanel()
		Me.ButtonSearch = New System.Windows.Forms.Button()
		Me.TextBoxSearch = New System.Windows.Forms.TextBox()
		Me.SplitContainerCharacters = New System.Windows.Forms.SplitContainer()
		Me.ListViewCharacters = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.TableLayoutPanelBottom.SuspendLayout()
		CType(Me.SplitContainerCharacters, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainerCharacters.Panel1.SuspendLayout()
		Me.SplitContainerCharacters.Panel2.SuspendLayout()
		Me.SplitContainerCharacters.SuspendLayout()
		Me.SuspendLayout()
		'
		'TableLayoutPanelBottom
		'
		Me.TableLayoutPanelBottom.BackColor = System.Drawing.Color.White
		Me.TableLayoutPanelBottom.ColumnCount = 2
		Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanelBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
		Me.TableLayoutPanelBottom.Controls.Add(Me.ButtonSearch, 1, 0)
		Me.TableLayoutPanelBottom.Controls.Add(Me.TextBoxSearch, 0, 0)
		Me.TableLayoutPanelBottom.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanelBottom.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanelBottom.Name = "TableLayoutPanelBottom"
		Me.TableLayoutPanelBottom.RowCount = 1
		Me.TableLayoutPanelBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanelBottom.Size = New System.Drawing.Size(290, 25)
		Me.TableLayoutPanelBottom.TabIndex = 4
		'
		'ButtonSearch
		'
		Me.ButtonSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.ButtonSearch.Cursor = System.Windows.Forms.Cursors.Hand
		Me.ButtonSearch.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ButtonSearch.FlatAppearance.BorderSize = 0
		Me.ButtonSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.ButtonSearch.ForeColor = System.Drawing.Color.White
		Me.ButtonSearch.Location = New System.Drawing.Point(227, 0)
		Me.ButtonSearch.Margin = New System.Windows.Forms.Padding(0)
		Me.ButtonSearch.Name = "ButtonSearch"
		Me.ButtonSearch.Size = New System.Drawing.Size(63, 25)
		Me.ButtonSearch.TabIndex = 5
		Me.ButtonSearch.Text = "検索"
		Me.ButtonSearch.UseVisualStyleBackColor = False
		'
		'TextBoxSearch
		'
		Me.TextBoxSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextBoxSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.TextBoxSearch.Location = New System.Drawing.Point(3, 6)
		Me.TextBoxSearch.Name = "TextBoxSearch"
		Me.TextBoxSearch.Size = New System.Drawing.Size(221, 12)
		Me.TextBoxSearch.TabIndex = 6
		'
		'SplitContainerCharacters
		'
		Me.SplitContainerCharacters.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainerCharacters.Location = New System.Drawing.Point(8, 8)
		Me.SplitContainerCharacters.Name = "SplitContainerCharacters"
		Me.SplitContainerCharacters.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainerCharacters.Panel1
		'
		Me.SplitContainerCharacters.Panel1.Controls.Add(Me.ListViewCharacters)
		'
		'SplitContainerCharacters.Panel2
		'
		Me.SplitContainerCharacters.Panel2.Controls.Add(Me.TableLayoutPanelBottom)
		Me.SplitContainerCharacters.Size = New System.Drawing.Size(290, 314)
		Me.SplitContainerCharacters.SplitterDistance = 285
		Me.SplitContainerCharacters.TabIndex = 5
		'
		'ListViewCharacters
		'
		Me.ListViewCharacters.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.ListViewCharacters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.ListViewCharacters.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ListViewCharacters.FullRowSelect = True
		Me.ListViewCharacters.HideSelection = False
		Me.ListViewCharacters.LabelWrap = False
		Me.ListViewCharacters.Location = New System.Drawing.Point(0, 0)
		Me.ListViewCharacters.MultiSelect = False
		Me.ListViewCharacters.Name = "ListViewCharacters"
		Me.ListViewCharacters.Size = New System.Drawing.Size(290, 285)
		Me.ListViewCharacters.TabIndex = 4
		Me.ListViewCharacters.UseCompatibleStateImageBehavior = False
		Me.ListViewCharacters.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "文字"
		Me.ColumnHeader1.Width = 71
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "画数"
		Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader2.Width = 67
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "学年"
		Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "複雑さ"
		Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader4.Width = 63
		'
		'FormChar
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(306, 330)
		Me.Controls.Add(Me.SplitContainerCharacters)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormChar"
		Me.Padding = New System.Windows.Forms.Padding(8)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.Text = "文字一覧"
		Me.TableLayoutPanelBottom.ResumeLayout(False)
		Me.TableLayoutPanelBottom.PerformLayout()
		Me.SplitContainerCharacters.Panel1.ResumeLayout(False)
		Me.SplitContainerCharacters.Panel2.ResumeLayout(False)
		CType(Me.SplitContainerCharacters, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainerCharacters.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents TableLayoutPanelBottom As TableLayoutPanel
	Friend WithEvents ButtonSearch As Button
	Friend WithEvents TextBoxSearch As TextBox
	Friend WithEvents SplitContainerCharacters As SplitContainer
	Friend WithEvents ListViewCharacters As ListView
	Friend WithEvents ColumnHeader1 As ColumnHeader
	Friend WithEvents ColumnHeader2 As ColumnHeader
	Friend WithEvents ColumnHeader3 As ColumnHeader
	Friend WithEvents ColumnHeader4 As ColumnHeader
End Class
