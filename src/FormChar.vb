' Loads a character table from an embedded Shift-JIS resource, rates each character's visual
' complexity by counting non-white pixels when it is drawn on a 50 by 50 bitmap, and groups the
' entries by grade, each group sorted by that count. The constructor must run LoadChar before
' MakeListView, which fills the list view from those groups, and the search box selects one
' matching character there. GetChar picks a random character from the group for a given level, and
' a user close only hides the window, so the loaded data stays available.
Imports System.IO

Public Class FormChar

	Const SEP_CHAR As String = ","

	''' <summary>
	''' The members give the column order of a resource line; their values serve as column indexes,
	''' and their count is the number of columns a line must have.
	''' </summary>
	Private Enum LayoutList
		Character
		Stroke
		Grade
	End Enum

	Public Structure CharacterData
		Public Stroke As Integer
		Public Grade As Integer
		''' <summary>
		''' Number of pixels not judged white in the character's rendering, so a larger value means
		''' a denser glyph.
		''' </summary>
		Public Complexity As Integer
	End Structure

	''' <summary>
	''' Keyed by the character itself, so a character that appears twice in the resource makes Add
	''' throw during loading.
	''' </summary>
	Private wrkCharacterDictionary As Dictionary(Of String, CharacterData)
	''' <summary>
	''' One list per grade, indexed by Grade - 1, holding COMPLEXITY_MAX lists in all.
	''' </summary>
	Private CharacterList() As List(Of Tuple(Of String, CharacterData))

	''' <summary>
	''' Returns 0 until LoadChar has created the dictionary.
	''' </summary>
	Public ReadOnly Property CharacterCount As Integer
		Get
			If Me.wrkCharacterDictionary Is Nothing Then
				Return 0
			Else
				Return Me.wrkCharacterDictionary.Count
			End If
		End Get
	End Property

	Public ReadOnly Property CharacterDictionary As Dictionary(Of String, CharacterData)
		Get
			Return Me.wrkCharacterDictionary
		End Get
	End Property

	''' <summary>
	''' Padding and splitter width both use EDGE_WIDTH, and Panel2 keeps its size when the form is
	''' resized.
	''' </summary>
	Public Sub New()
		InitializeComponent()
		Me.Icon = New Drawing.Icon(BaseStatic.MyAssembly.GetManifestResourceStream(BaseStatic.AssemblyName & ".kanji.ico"))

		Me.Padding = New Padding(DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH, DesignConst.EDGE_WIDTH)
		Me.SplitContainerCharacters.SplitterWidth = DesignConst.EDGE_WIDTH
		Me.SplitContainerCharacters.FixedPanel = FixedPanel.Panel2

		LoadChar()
		MakeListView()
		SetFocusOrder()
	End Sub

	Private Sub FormChar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' Sizes the form to a fifth of the working area's width and half its height, then centres
		' it; on a 1920 by 1040 area that gives 384 by 520 at left 768 and top 260.
		Me.Width = CType(Screen.PrimaryScreen.WorkingArea.Width * 0.2, Integer)
		Me.Height = CType(Screen.PrimaryScreen.WorkingArea.Height * 0.5, Integer)

		Me.Left = CType((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2.0, Integer)
		Me.Top = CType((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2.0, Integer)

		Me.Activate()

		Me.TextBoxSearch.Focus()
	End Sub

	Private Sub FormChar_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		' Only a close started by the user is cancelled and turned into Hide; any other close
		' reason still closes the form.
		If e.CloseReason = CloseReason.UserClosing Then
			e.Cancel = True
			Me.Hide()
		End If
	End Sub

	Private Sub SetFocusOrder()
		' Each control's TabIndex is its position in this array.
		Dim ctlFoc = New Control() {Me.SplitContainerCharacters.Panel2,
									Me.TableLayoutPanelBottom,
									Me.TextBoxSearch,
									Me.ButtonSearch,
									Me.SplitContainerCharacters,
									Me.SplitContainerCharacters.Panel1,
									Me.ListViewCharacters
											   }

		For i As Integer = 0 To ctlFoc.Length - 1
			ctlFoc(i).TabIndex = i
		Next
		Me.SplitContainerCharacters.TabStop = False
	End Sub

	Private Sub LoadChar()
		' On a reload the existing lists are emptied and reused rather than recreated.
		If Me.CharacterList IsNot Nothing Then
			For i As Integer = 0 To Me.CharacterList.Length - 1
				Me.CharacterList(i).Clear()
			Next
		Else
			' The bound COMPLEXITY_MAX - 1 gives COMPLEXITY_MAX lists, indexes 0 through 6.
			Me.CharacterList = New List(Of Tuple(Of String, CharacterData))(DesignConst.COMPLEXITY_MAX - 1) {}
			For i As Integer = 0 To Me.CharacterList.Length - 1
				Me.CharacterList(i) = New List(Of Tuple(Of String, CharacterData))
			Next
		End If
		If Me.wrkCharacterDictionary IsNot Nothing Then
			Me.wrkCharacterDictionary.Clear()
		Else
			Me.wrkCharacterDictionary = New Dictionary(Of String, CharacterData)
		End If

		Dim sRead As New StreamReader(BaseStatic.MyAssembly.GetManifestResourceStream(BaseStatic.AssemblyName & ".Characters.txt"), System.Text.Encoding.GetEncoding("shift-jis"))
		Dim ctlB As New Bitmap(50, 50)
		Dim ctlG As Graphics = Graphics.FromImage(ctlB)
		Dim ctlBr As New SolidBrush(Color.Black)

		Dim wrkLine As String, wrkColumn() As String
		Dim wrkSize As Integer, wrkFont As Font
		While sRead.Peek() > -1
			wrkLine = sRead.ReadLine()
			' Empty lines and lines starting with # are skipped.
			If wrkLine.Length = 0 Then
				'なにもしない
			ElseIf wrkLine.Substring(0, 1) = "#" Then
				'なにもしない
			Else
				Dim maxColumn As Integer = System.Enum.GetValues(GetType(LayoutList)).Length
				wrkColumn = wrkLine.Split(SEP_CHAR)
				' A line that does not split into exactly as many columns as LayoutList has
				' members is skipped silently.
				If wrkColumn Is Nothing OrElse wrkColumn.Length <> maxColumn Then
					'なにもしない
					Continue While
				End If

				' The bitmap is reused for every character, so it is cleared to white first or the
				' previous glyph's pixels would be counted again.
				ctlG.Clear(Color.White)

				Dim wrkComplexity As Integer = 0
				Dim getFontSize As Size
				' wrkSize, as it stands after this call, is the font size used to draw the
				' character.
				BaseStatic.SetFontSize(ctlG, ctlB.Size, DesignConst.PrimaryFontName, wrkColumn(LayoutList.Character), wrkSize, getFontSize)
				wrkFont = New Font(DesignConst.PrimaryFontName, wrkSize)
				ctlG.DrawString(wrkColumn(LayoutList.Character), wrkFont, ctlBr, New Point(0, 0))
				BaseStatic.Disposer(wrkFont)
				' Scans all 2500 pixels; if 600 of them are judged not white, Complexity becomes
				' 600.
				For h As Integer = 0 To ctlB.Height - 1
					For w As Integer = 0 To ctlB.Width - 1
						If BaseStatic.JudgeColor(ctlB.GetPixel(w, h), Color.White) = False Then
							wrkComplexity += 1
						End If
					Next
				Next
				Dim wrkChar As New CharacterData
				' A stroke or grade column that is not a number makes this conversion throw.
				wrkChar.Stroke = CType(wrkColumn(LayoutList.Stroke), Integer)
				wrkChar.Grade = CType(wrkColumn(LayoutList.Grade), Integer)
				wrkChar.Complexity = wrkComplexity
				' Grade must lie between 1 and COMPLEXITY_MAX, or Grade - 1 falls outside the
				' array.
				Me.CharacterList(wrkChar.Grade - 1).Add(New Tuple(Of String, CharacterData)(wrkColumn(LayoutList.Character), wrkChar))
				Me.wrkCharacterDictionary.Add(wrkColumn(LayoutList.Character), wrkChar)
			End If
		End While
		sRead.Close()
		BaseStatic.Disposer(sRead)
		BaseStatic.Disposer(ctlG)
		BaseStatic.Disposer(ctlBr)
		BaseStatic.Disposer(ctlB)

		' Sorting each group by Complexity puts its simplest characters first.
		For i As Integer = 0 To Me.CharacterList.Length - 1
			Me.CharacterList(i).Sort(AddressOf CompareByComplexity)
		Next
	End Sub

	Private Sub MakeListView()
		Me.ListViewCharacters.Items.Clear()
		Dim itmLSV As ListViewItem
		Me.ListViewCharacters.SuspendLayout()
		' Groups are added in grade order, so the list view is ordered by grade and then by
		' complexity.
		For i As Integer = 0 To Me.CharacterList.Length - 1
			For j As Integer = 0 To Me.CharacterList(i).Count - 1
				Dim wrkChar As Tuple(Of String, CharacterData) = Me.CharacterList(i)(j)
				itmLSV = New ListViewItem(wrkChar.Item1)
				itmLSV.SubItems.Add(wrkChar.Item2.Stroke)
				itmLSV.SubItems.Add(wrkChar.Item2.Grade)
				itmLSV.SubItems.Add(wrkChar.Item2.Complexity)
				Me.ListViewCharacters.Items.Add(itmLSV)
			Next
		Next
		Me.ListViewCharacters.ResumeLayout()
	End Sub

	Private Sub ButtonSearch_Click(sender As Object, e As EventArgs) Handles ButtonSearch.Click

		Dim searchChar As String = Trim(Me.TextBoxSearch.Text)

		Me.ListViewCharacters.SelectedItems.Clear()
		' After trimming, the query must be exactly one character; otherwise the box is
		' overwritten with a prompt message.
		If searchChar.Length <> 1 Then
			Me.TextBoxSearch.Text = "(検索する1文字を入力して下さい)"
		Else
			' 指定のものを選択します
			For i As Integer = 0 To Me.ListViewCharacters.Items.Count - 1
				' Only the first matching item is selected and scrolled into view.
				If Me.ListViewCharacters.Items(i).Text = searchChar Then
					Me.ListViewCharacters.Items(i).Selected = True

					Me.ListViewCharacters.EnsureVisible(i)

					Exit For
				End If
			Next
			If Me.ListViewCharacters.SelectedItems.Count = 0 Then
				Me.TextBoxSearch.Text = "(文字が見つかりませんでした)"
			End If

			' Selecting all lets the next typed character replace the query or message.
			Me.TextBoxSearch.SelectAll()
			Me.TextBoxSearch.Focus()
		End If

	End Sub

	Private Sub TextBoxSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxSearch.KeyDown
		' Enter runs the search; the first Escape selects all text, and a second Escape, with
		' everything selected, clears the box.
		If e.KeyData = Keys.Enter Then
			Me.ButtonSearch.PerformClick()
		ElseIf e.KeyData = Keys.Escape Then
			If Me.TextBoxSearch.TextLength = Me.TextBoxSearch.SelectionLength Then
				Me.TextBoxSearch.Clear()
			Else
				Me.TextBoxSearch.SelectAll()
			End If
		End If
	End Sub

	Private Sub TextBoxSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxSearch.KeyPress
		' Marks Enter and Escape as handled so the text box does not also process them as typed
		' characters.
		If e.KeyChar = ChrW(Keys.Enter) OrElse e.KeyChar = ChrW(Keys.Escape) Then
			e.Handled = True
		End If
	End Sub

	Private Sub TableLayoutPanelBottom_Click(sender As Object, e As EventArgs) Handles TableLayoutPanelBottom.Click
		Me.TextBoxSearch.Focus()
	End Sub

	Private Function CompareByComplexity(a As Tuple(Of String, CharacterData), b As Tuple(Of String, CharacterData)) As Integer
		' Sorts in ascending order; pixel counts are at most 2500, so the subtraction cannot
		' overflow.
		Return a.Item2.Complexity - b.Item2.Complexity
	End Function

	''' <summary>
	''' level selects a grade group, 1 through COMPLEXITY_MAX; any other value returns an empty
	''' string.
	''' </summary>
	Public Function GetChar(level As Integer) As String
		If level <= 0 Then
			Return ""
		End If
		If level > DesignConst.COMPLEXITY_MAX Then
			Return ""
		End If

		If Me.CharacterList Is Nothing Then
			Return ""
		End If
		If Me.CharacterList.Count = 0 Then
			Return ""
		End If

		' Picks a position between 0 and Count - 1 in the group for that level.
		Dim pos As Integer = BaseStatic.GetRandom(0, Me.CharacterList(level - 1).Count - 1)
		Return Me.CharacterList(level - 1).Item(pos).Item1

	End Function

End Class
