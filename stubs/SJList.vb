' Stand-in for the outside library's list control (LibSpacejockControls.CustomControls.SJList
' and its clsRow), written for this project from what the program's own code needs. It is an
' owner-drawn, single-column list of keyed rows with focus, multi-selection and sorting by text.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace LibSpacejockControls.CustomControls

    ''' <summary>One row of an SJList.</summary>
    Public Class clsRow
        Public Property Key As String = ""
        Public Property Text As String = ""
        Public Property Tag As String = ""
        Public Property Selected As Boolean

        Public Sub New()
        End Sub
        Public Sub New(key As String, text As String)
            Me.Key = If(key, "")
            Me.Text = If(text, "")
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The rows of an SJList, indexed by position (0-based) or by key (case-insensitive).</summary>
    Public Class clsRowCollection
        Implements IEnumerable(Of clsRow)

        Private ReadOnly mOwner As SJList
        Friend ReadOnly Rows As New List(Of clsRow)

        Friend Sub New(owner As SJList)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As clsRow
            Get
                Return Rows(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As clsRow
            Get
                Dim i As Integer = IndexOfKey(key)
                Return If(i < 0, Nothing, Rows(i))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function Contains(key As String) As Boolean
            Return IndexOfKey(key) >= 0
        End Function
        Public Function ContainsKey(key As String) As Boolean
            Return IndexOfKey(key) >= 0
        End Function

        Public Function IndexOf(row As clsRow) As Integer
            If row Is Nothing Then Return -1
            Return Rows.IndexOf(row)
        End Function

        Public Function IndexOfKey(key As String) As Integer
            Dim k As String = If(key, "")
            For i As Integer = 0 To Rows.Count - 1
                If String.Equals(Rows(i).Key, k, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Sub Clear()
            Rows.Clear()
            If mOwner IsNot Nothing Then mOwner.RowsCleared()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of clsRow) Implements IEnumerable(Of clsRow).GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function
    End Class

    ''' <summary>Owner-drawn single-column list of rows.</summary>
    Public Class SJList
        Inherits UserControl

        Public Event SelectedIndexChanged(sender As Object, e As EventArgs)

        Private ReadOnly mItems As clsRowCollection
        Private ReadOnly mScroll As VScrollBar
        Private mScrollShown As Boolean
        Private mTop As Integer
        Private mFocused As clsRow
        Private mAnchor As clsRow
        Private mStoredKey As String
        Private mSortOrder As SortOrder = SortOrder.None
        Private mSortColumn As Integer
        Private mRowPadding As Single
        Private mSyncingScroll As Boolean

        Public Sub New()
            mItems = New clsRowCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                     ControlStyles.Selectable, True)
            DoubleBuffered = True
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
            mScroll = New VScrollBar With {.Dock = DockStyle.Right, .TabStop = False, .Visible = False,
                                           .Minimum = 0, .SmallChange = 1}
            AddHandler mScroll.ValueChanged, AddressOf Scroll_ValueChanged
            Controls.Add(mScroll)
        End Sub

#Region "Properties"
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Items As clsRowCollection
            Get
                Return mItems
            End Get
        End Property

        ''' <summary>The selected rows, in list order (a snapshot).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedItems As List(Of clsRow)
            Get
                Return mItems.Rows.Where(Function(r) r.Selected).ToList()
            End Get
        End Property

        Public Property FocusedItem As clsRow
            Get
                Return mFocused
            End Get
            Set(value As clsRow)
                If value IsNot Nothing AndAlso mItems.IndexOf(value) < 0 Then value = Nothing
                If value Is mFocused Then Return
                mFocused = value
                mAnchor = value
                Invalidate()
                OnSelectedIndexChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property FocusedRow As clsRow
            Get
                Return FocusedItem
            End Get
            Set(value As clsRow)
                FocusedItem = value
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property FocusedIndex As Integer
            Get
                Return mItems.IndexOf(mFocused)
            End Get
        End Property

        Public Property AllowUserSorting As Boolean
        Public Property AllowSelectableRows As Boolean = True
        Public Property AllowMultiSelect As Boolean = True
        Public Property FocusFrameColor As Color = SystemColors.GrayText
        Public Property HighlightBG As Color = SystemColors.Highlight
        Public Property HighlightFG As Color = SystemColors.HighlightText
        Public Property UnfocusedRowBG As Color = SystemColors.InactiveCaption
        Public Property UnfocusedRowFG As Color = SystemColors.InactiveCaptionText
        Public Property IconResource As Object

        Public Property RowPadding As Single
            Get
                Return mRowPadding
            End Get
            Set(value As Single)
                mRowPadding = Math.Max(0, value)
                UpdateScrollBar()
                Invalidate()
            End Set
        End Property

        Private Function RowHeight() As Integer
            Return Math.Max(1, CInt(Math.Ceiling(Font.Height + 2 * mRowPadding)) + 2)
        End Function

        Private Function VisibleRows() As Integer
            Return Math.Max(1, ClientSize.Height \ RowHeight())
        End Function
#End Region

#Region "Public methods"
        Public Function Add(key As String, text As String) As clsRow
            Dim row As New clsRow(key, text)
            Dim rows As List(Of clsRow) = mItems.Rows
            Dim pos As Integer = rows.Count
            If mSortOrder <> SortOrder.None Then
                ' Insert after any equal texts so equal rows keep their order of adding.
                pos = 0
                While pos < rows.Count AndAlso CompareRows(rows(pos), row) <= 0
                    pos += 1
                End While
            End If
            rows.Insert(pos, row)
            UpdateScrollBar()
            Invalidate()
            Return row
        End Function

        Public Sub ClearRows(redraw As Boolean)
            mItems.Clear()
            If redraw Then Invalidate()
        End Sub

        Public Sub DrawGrid()
            SortRows()
            UpdateScrollBar()
            Invalidate()
        End Sub

        Public Sub RedrawBody()
            DrawGrid()
        End Sub

        Public Sub SetupSort(column As Integer, order As SortOrder)
            mSortColumn = column
            mSortOrder = order
            SortRows()
            Invalidate()
        End Sub

        Public Sub StoreFocused()
            mStoredKey = If(mFocused Is Nothing, Nothing, mFocused.Key)
        End Sub

        ''' <summary>Focuses the row whose key was stored (or the first row). Once the window is idle it
        ''' is selected too when nothing is selected by then, so a caller that selects rows right
        ''' after a reload (the /AUTO /GEN start) keeps only its own.</summary>
        Public Sub RestoreFocused()
            Dim row As clsRow = Nothing
            If mStoredKey IsNot Nothing Then row = mItems(mStoredKey)
            If row Is Nothing AndAlso mItems.Count > 0 Then row = mItems(0)
            If row Is Nothing Then Return
            mFocused = row
            mAnchor = row
            Dim SelectIt As Action = Sub()
                                         If AllowSelectableRows AndAlso mItems.IndexOf(row) >= 0 AndAlso Not mItems.Rows.Any(Function(r) r.Selected) Then row.Selected = True
                                         Invalidate()
                                     End Sub
            If IsHandleCreated Then BeginInvoke(SelectIt) Else SelectIt()
            EnsureVisible(mItems.IndexOf(row))
            Invalidate()
        End Sub

        Public Sub FocusRow(row As clsRow, makeVisible As Boolean)
            If row IsNot Nothing AndAlso mItems.IndexOf(row) < 0 Then Return
            Dim changed As Boolean = row IsNot mFocused
            mFocused = row
            mAnchor = row
            If makeVisible AndAlso row IsNot Nothing Then EnsureVisible(mItems.IndexOf(row))
            Invalidate()
            If changed Then OnSelectedIndexChanged(EventArgs.Empty)
        End Sub

        Public Sub FocusRowByKey(key As String, [select] As Boolean)
            Dim row As clsRow = mItems(key)
            If row Is Nothing Then Return
            Dim changed As Boolean = row IsNot mFocused OrElse ([select] AndAlso Not row.Selected)
            mFocused = row
            mAnchor = row
            If [select] Then row.Selected = True
            EnsureVisible(mItems.IndexOf(row))
            Invalidate()
            If changed Then OnSelectedIndexChanged(EventArgs.Empty)
        End Sub

        Public Sub DeselectAll(redraw As Boolean)
            For Each r As clsRow In mItems.Rows
                r.Selected = False
            Next
            If redraw Then Invalidate()
        End Sub

        Public Sub ClearSelected()
            DeselectAll(False)
            mFocused = Nothing
            mAnchor = Nothing
            Invalidate()
        End Sub

        Public Sub SelectAll()
            If Not (AllowSelectableRows AndAlso AllowMultiSelect) Then Return
            For Each r As clsRow In mItems.Rows
                r.Selected = True
            Next
            Invalidate()
            OnSelectedIndexChanged(EventArgs.Empty)
        End Sub
#End Region

#Region "Internals"
        Protected Overridable Sub OnSelectedIndexChanged(e As EventArgs)
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Friend Sub RowsCleared()
            mFocused = Nothing
            mAnchor = Nothing
            mTop = 0
            UpdateScrollBar()
        End Sub

        Private Function CompareRows(a As clsRow, b As clsRow) As Integer
            Dim c As Integer = String.Compare(a.Text, b.Text, StringComparison.OrdinalIgnoreCase)
            Return If(mSortOrder = SortOrder.Descending, -c, c)
        End Function

        Private Sub SortRows()
            If mSortOrder = SortOrder.None OrElse mItems.Count < 2 Then Return
            ' OrderBy is a stable sort, so rows with equal text keep their relative order.
            Dim sorted As List(Of clsRow) = mItems.Rows.OrderBy(Function(r) r, Comparer(Of clsRow).Create(AddressOf CompareRows)).ToList()
            mItems.Rows.Clear()
            mItems.Rows.AddRange(sorted)
        End Sub

        Private Sub UpdateScrollBar()
            If mScroll Is Nothing Then Return
            Dim full As Integer = VisibleRows
            Dim need As Boolean = mItems.Count > full
            mSyncingScroll = True
            Try
                If need Then
                    mTop = Math.Max(0, Math.Min(mTop, mItems.Count - full))
                    mScroll.Minimum = 0
                    mScroll.Maximum = mItems.Count - 1
                    mScroll.LargeChange = full
                    mScroll.Value = mTop
                Else
                    mTop = 0
                End If
                If need <> mScrollShown Then
                    mScrollShown = need
                    mScroll.Visible = need
                End If
            Finally
                mSyncingScroll = False
            End Try
        End Sub

        Private Sub SetTop(value As Integer)
            Dim maxTop As Integer = Math.Max(0, mItems.Count - VisibleRows)
            mTop = Math.Max(0, Math.Min(value, maxTop))
            UpdateScrollBar()
            Invalidate()
        End Sub

        Private Sub EnsureVisible(index As Integer)
            If index < 0 Then Return
            If index < mTop Then
                SetTop(index)
            ElseIf index >= mTop + VisibleRows Then
                SetTop(index - VisibleRows + 1)
            End If
        End Sub

        Private Sub Scroll_ValueChanged(sender As Object, e As EventArgs)
            If mSyncingScroll Then Return
            mTop = mScroll.Value
            Invalidate()
        End Sub

        Private Function RowIndexAt(y As Integer) As Integer
            If y < 0 Then Return -1
            Dim i As Integer = mTop + y \ RowHeight
            Return If(i < mItems.Count, i, -1)
        End Function

        ''' <summary>Applies a click or key move to the row at index: plain, toggle (Ctrl) or range (Shift).</summary>
        Private Sub ActOnRow(index As Integer, ctrl As Boolean, shift As Boolean)
            If index < 0 OrElse index >= mItems.Count Then Return
            Dim row As clsRow = mItems(index)
            If AllowSelectableRows Then
                If ctrl AndAlso AllowMultiSelect Then
                    row.Selected = Not row.Selected
                    mAnchor = row
                ElseIf shift AndAlso AllowMultiSelect AndAlso mAnchor IsNot Nothing AndAlso mItems.IndexOf(mAnchor) >= 0 Then
                    Dim a As Integer = mItems.IndexOf(mAnchor)
                    For i As Integer = 0 To mItems.Count - 1
                        mItems(i).Selected = (i >= Math.Min(a, index) AndAlso i <= Math.Max(a, index))
                    Next
                Else
                    DeselectAll(False)
                    row.Selected = True
                    mAnchor = row
                End If
            Else
                mAnchor = row
            End If
            mFocused = row
            EnsureVisible(index)
            Invalidate()
            OnSelectedIndexChanged(EventArgs.Empty)
        End Sub
#End Region

#Region "Overrides: painting, mouse and keys"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim rh As Integer = RowHeight
            Dim w As Integer = ClientSize.Width - If(mScrollShown, mScroll.Width, 0)
            Dim flags As TextFormatFlags = TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or
                TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPrefix
            Dim i As Integer = mTop
            Dim y As Integer = 0
            While i < mItems.Count AndAlso y < ClientSize.Height
                Dim row As clsRow = mItems(i)
                Dim rc As New Rectangle(0, y, w, rh)
                Dim fg As Color = If(Enabled, ForeColor, SystemColors.GrayText)
                If row.Selected Then
                    Using b As New SolidBrush(SystemColors.Highlight)
                        g.FillRectangle(b, rc)
                    End Using
                    fg = SystemColors.HighlightText
                End If
                TextRenderer.DrawText(g, row.Text, Font, New Rectangle(rc.X + 3, rc.Y, rc.Width - 6, rc.Height), fg, flags)
                If row Is mFocused Then
                    Using p As New Pen(FocusFrameColor) With {.DashStyle = DashStyle.Dot}
                        g.DrawRectangle(p, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
                    End Using
                End If
                i += 1
                y += rh
            End While
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus AndAlso Not Focused Then Focus()
            Dim index As Integer = RowIndexAt(e.Y)
            If index >= 0 AndAlso e.Button = MouseButtons.Left Then
                ActOnRow(index, (ModifierKeys And Keys.Control) = Keys.Control, (ModifierKeys And Keys.Shift) = Keys.Shift)
            ElseIf index >= 0 AndAlso e.Button = MouseButtons.Right AndAlso Not mItems(index).Selected Then
                ActOnRow(index, False, False)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            Dim index As Integer = RowIndexAt(e.Y)
            If index >= 0 Then
                Dim row As clsRow = mItems(index)
                If row IsNot mFocused OrElse (AllowSelectableRows AndAlso Not row.Selected) Then ActOnRow(index, False, False)
            End If
            MyBase.OnMouseDoubleClick(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            SetTop(mTop - Math.Sign(e.Delta) * 3)
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.Control AndAlso e.KeyCode = Keys.A Then
                SelectAll()
                e.Handled = True
            ElseIf mItems.Count > 0 Then
                Dim cur As Integer = FocusedIndex
                Dim target As Integer = -1
                Select Case e.KeyCode
                    Case Keys.Up : target = Math.Max(0, cur - 1)
                    Case Keys.Down : target = Math.Min(mItems.Count - 1, cur + 1)
                    Case Keys.Home : target = 0
                    Case Keys.End : target = mItems.Count - 1
                    Case Keys.PageUp : target = Math.Max(0, cur - VisibleRows)
                    Case Keys.PageDown : target = Math.Min(mItems.Count - 1, Math.Max(0, cur) + VisibleRows)
                End Select
                If target >= 0 Then
                    If e.Shift AndAlso mAnchor Is Nothing Then mAnchor = mFocused
                    ActOnRow(target, False, e.Shift)
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBar()
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            UpdateScrollBar()
            Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub
#End Region

    End Class

End Namespace
