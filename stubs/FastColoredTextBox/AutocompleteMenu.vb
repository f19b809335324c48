' Stand-in for the FastColoredTextBox library: AutocompleteMenu, its list AutocompleteListView
' and AutocompleteItem. Typing a word fragment pops up the items that start with it; Enter or a
' click puts the chosen item in place of the fragment.
'
' The box holds one active menu. A new menu makes itself the box's active menu, and so does
' SetAutocompleteItems, so the menu last created or last given items is the one that pops up.

Namespace FastColoredTextBoxNS

    Public Class AutocompleteMenu

        Private ReadOnly tb As FastColoredTextBox
        Private WithEvents appearTimer As New Timer()
        Private skipNextChange As Boolean

        Public Sub New(tb As FastColoredTextBox)
            Me.tb = tb
            Items = New AutocompleteListView(Me)
            tb.ActiveMenu = Me
        End Sub

        ''' <summary>The shortest fragment that pops the list up.</summary>
        Public Property MinFragmentLength As Integer = 2

        ''' <summary>Milliseconds between typing and the list popping up.</summary>
        Public Property AppearInterval As Integer = 500

        Public Property HoveredColor As Color = Color.LightSteelBlue
        Public Property SelectedColor As Color = Color.SteelBlue

        Public ReadOnly Property Items As AutocompleteListView

        Friend ReadOnly Property TextBox As FastColoredTextBox
            Get
                Return tb
            End Get
        End Property

        Friend Sub Attach()
            tb.ActiveMenu = Me
        End Sub

        ''' <summary>Called by the box after each change of its text.</summary>
        Friend Sub TextTyped()
            If skipNextChange Then
                skipNextChange = False
                Return
            End If
            appearTimer.Stop()
            appearTimer.Interval = Math.Max(1, AppearInterval)
            appearTimer.Start()
        End Sub

        Private Sub appearTimer_Tick(sender As Object, e As EventArgs) Handles appearTimer.Tick
            appearTimer.Stop()
            If tb.ActiveMenu IsNot Me Then Return
            Dim fragment As String = tb.FragmentBeforeCaret()
            If fragment.Length < MinFragmentLength Then
                Close()
                Return
            End If
            Dim matches As List(Of AutocompleteItem) = Items.AllItems.Where(Function(item) item.Text.StartsWith(fragment, StringComparison.Ordinal)).ToList()
            If matches.Count = 0 Then
                Close()
            Else
                Items.ShowItems(matches)
            End If
        End Sub

        ''' <summary>Handles a key while the list is up; True when the key was used.</summary>
        Friend Function ProcessKey(key As Keys) As Boolean
            If Not Items.Visible Then Return False
            Select Case key
                Case Keys.Down
                    Items.SelectedIndex = Math.Min(Items.SelectedIndex + 1, Items.Items.Count - 1)
                    Return True
                Case Keys.Up
                    Items.SelectedIndex = Math.Max(Items.SelectedIndex - 1, 0)
                    Return True
                Case Keys.Enter, Keys.Tab
                    InsertItem(DirectCast(Items.SelectedItem, AutocompleteItem))
                    Return True
                Case Keys.Escape
                    Close()
                    Return True
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Close()
            End Select
            Return False
        End Function

        ''' <summary>Puts the item's text in place of the fragment before the caret.</summary>
        Friend Sub InsertItem(item As AutocompleteItem)
            Close()
            If item Is Nothing Then Return
            skipNextChange = True
            tb.ReplaceBeforeCaret(tb.FragmentBeforeCaret().Length, item.Text)
            tb.Focus()
        End Sub

        Friend Sub Close()
            appearTimer.Stop()
            Items.Visible = False
        End Sub

    End Class

    ''' <summary>The list of a menu: shown on the box's form under the caret.</summary>
    Public Class AutocompleteListView
        Inherits ListBox

        Private Const VisibleItems As Integer = 10

        Private ReadOnly menu As AutocompleteMenu
        Private ReadOnly itemTip As New ToolTip()
        Private hoveredIndex As Integer = -1

        Friend Sub New(menu As AutocompleteMenu)
            Me.menu = menu
            Name = "AutocompleteList"
            DrawMode = DrawMode.OwnerDrawFixed
            IntegralHeight = False
            TabStop = False
            Visible = False
            Width = 200
            ItemHeight = Font.Height + 2
        End Sub

        Friend ReadOnly Property AllItems As New List(Of AutocompleteItem)

        ''' <summary>Replaces the items, and makes this list's menu the one its box uses.</summary>
        Public Sub SetAutocompleteItems(items As IEnumerable(Of AutocompleteItem))
            AllItems.Clear()
            AllItems.AddRange(items)
            menu.Attach()
        End Sub

        Friend Sub ShowItems(matches As List(Of AutocompleteItem))
            Dim tb As FastColoredTextBox = menu.TextBox
            Dim form As Form = tb.FindForm()
            If form Is Nothing Then Return
            Items.Clear()
            Items.AddRange(matches.ToArray())
            SelectedIndex = 0
            Dim caret As Point = tb.GetPositionFromCharIndex(tb.SelectionStart)
            Location = form.PointToClient(tb.PointToScreen(New Point(caret.X, caret.Y + tb.Font.Height)))
            Height = Math.Min(matches.Count, VisibleItems) * ItemHeight + 4
            If Parent IsNot form Then form.Controls.Add(Me)
            BringToFront()
            Visible = True
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            ItemHeight = Font.Height + 2
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            If e.Index < 0 Then Return
            Dim back As Color = BackColor
            If e.Index = SelectedIndex Then
                back = menu.SelectedColor
            ElseIf e.Index = hoveredIndex Then
                back = menu.HoveredColor
            End If
            Using brush As New SolidBrush(back)
                e.Graphics.FillRectangle(brush, e.Bounds)
            End Using
            TextRenderer.DrawText(e.Graphics, Items(e.Index).ToString(), Font, e.Bounds, ForeColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Invalidate()
            Dim item As AutocompleteItem = TryCast(SelectedItem, AutocompleteItem)
            If item IsNot Nothing AndAlso Not String.IsNullOrEmpty(item.ToolTipTitle) AndAlso Visible Then
                itemTip.Show(item.ToolTipTitle, Me, Width + 2, GetItemRectangle(SelectedIndex).Top, 3000)
            Else
                itemTip.Hide(Me)
            End If
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then itemTip.Hide(Me)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim index As Integer = IndexFromPoint(e.Location)
            If index <> hoveredIndex Then
                hoveredIndex = index
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hoveredIndex = -1
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim index As Integer = IndexFromPoint(e.Location)
            If index >= 0 Then menu.InsertItem(DirectCast(Items(index), AutocompleteItem))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then itemTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public Class AutocompleteItem

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public ReadOnly Property Text As String

        ''' <summary>Shown beside the list while the item is selected.</summary>
        Public Property ToolTipTitle As String

        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class

End Namespace

