' A combo box that can send mouse-wheel input to its form's vertical scroll bar, draws a coloured
' border after painting and wraps its item list. Around each Add, Insert, Remove and RemoveAt, the
' wrapper records the owner's selected object and then reselects that object at its new index.
' OnSelectedIndexChanged keeps the wrapper's LastSelectedValue in step with the user's choices.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Public Class ComboBox_wScrollOption
    Inherits ComboBox

    Private _DisableMouseWheelScrool As Boolean

    <Browsable(True), DefaultValue(False), Category("Basler Properties"), _
     Description("Set true to disable the mouse wheel from being able to scroll the combo box items.")> _
    Public Property DisableMouseWheelScrool() As Boolean
        Get
            Return _DisableMouseWheelScrool
        End Get
        Set(ByVal value As Boolean)
            _DisableMouseWheelScrool = value
        End Set
    End Property

    ''' <summary>
    ''' When wheel scrolling is disabled and the list is closed, the wheel scrolls the parent form
    ''' instead; while the list is dropped down, the base handling runs as usual.
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        If DisableMouseWheelScrool AndAlso DroppedDown = False Then

            'Overriding for Mouse wheel scroll generates the Mouse wheel Scroll code, hence need to return the code.
            ' (Mono passes a plain MouseEventArgs, which has no Handled to set.)
            If TypeOf e Is Windows.Forms.HandledMouseEventArgs Then DirectCast(e, Windows.Forms.HandledMouseEventArgs).Handled = True

            Dim parentForm As Form = Me.FindForm
            Dim newValue As Integer

            ' Delta is positive when the wheel turns away from the user, so subtracting it scrolls
            ' the form up. Example: with Value 300 and Delta -120 the result is 420, which is
            ' clamped to a Maximum of 400.
            With parentForm.VerticalScroll
                newValue = .Value - e.Delta

                If newValue > .Maximum Then
                    newValue = .Maximum
                End If

                If newValue < .Minimum Then
                    newValue = .Minimum
                End If
            End With

            ' The horizontal position is kept as it is, and Exit Sub below skips the base handler
            ' so the selection does not change.
            parentForm.AutoScrollPosition = New System.Drawing.Point(parentForm.HorizontalScroll.Value, newValue)

            Exit Sub
        End If

        MyBase.OnMouseWheel(e)
    End Sub

    ''' <summary>
    ''' Holds the colour set through the shadowed BackColor; WndProc only reads it to draw the
    ''' border, and it never reaches the base BackColor.
    ''' </summary>
    Private borderColor As Color = MyBase.BackColor

    Public Overloads Property BackColor As Color
        Get
            Return borderColor
        End Get
        Set(ByVal value As Color)
            borderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Hides the base Items so that callers go through the wrapper, which keeps the selection
    ''' across list edits.
    ''' </summary>
    Public Shadows Property Items() As BaslerComboBoxObjectCollection
        Get
            Return _Items
        End Get
        Set(ByVal value As BaslerComboBoxObjectCollection)
            _Items = value
        End Set
    End Property
    Private _Items As BaslerComboBoxObjectCollection

    Public Sub New()
        InitializeComponent()

        ' The wrapper writes through to the native list, so both report the same items unless
        ' Items is later replaced.
        Me.Items = New BaslerComboBoxObjectCollection(Me, MyBase.Items)
    End Sub

    ''' <summary>
    ''' The base event runs first; the selected object is then stored so that later list edits can
    ''' reselect it, and -1 clears the stored object.
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        If (Me.SelectedIndex >= 0) Then
            Items.LastSelectedValue = Items.Item(Me.SelectedIndex)
        Else
            Items.LastSelectedValue = Nothing
        End If
    End Sub

    Public Overloads Property SelectedIndex() As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' The native list is rebuilt from the wrapper only when the counts differ, as can
            ' happen after Items is given a wrapper over another list.
            If (MyBase.Items.Count <> Me.Items.Count) Then
                MyBase.Items.Clear()
                For i As Integer = 0 To Items.Count - 1
                    MyBase.Items.Add(Me.Items.Item(i))
                Next
            End If

            If (MyBase.SelectedIndex <> value) Then
                MyBase.SelectedIndex = value
            End If
        End Set
    End Property


    Const WM_PAINT As Integer = &HF

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)

        ' After the base control paints, a 2-pixel border is drawn in borderColor unless that
        ' colour equals SystemColors.Window. The outline runs from 1,1 at Width-2 by Height-2, so
        ' the centred pen reaches the outer edges.
        If (m.Msg = WM_PAINT) Then
            If (borderColor <> SystemColors.Window) Then
                Using g As Graphics = Graphics.FromHwnd(Handle)
                    Using p As New Pen(borderColor, 2)
                        g.DrawRectangle(p, 1, 1, Width - 2, Height - 2)
                    End Using
                End Using
            End If
        End If

    End Sub

End Class

Public Class BaslerComboBoxObjectCollection
    Implements IList

    Private _baseList As ComboBox.ObjectCollection
    Private _owner As ComboBox_wScrollOption
    ''' <summary>
    ''' This is an object, not an index; UpdateSelectedIndex finds it again by IndexOf after items
    ''' shift, and Nothing means no selection is restored.
    ''' </summary>
    Public Property LastSelectedValue As Object

    Public Sub New(owner As ComboBox_wScrollOption, baseItems As ComboBox.ObjectCollection)
        _owner = owner
        _baseList = baseItems

    End Sub

    Public Function Add(item As Object) As Integer Implements System.Collections.IList.Add
        Try
            SetLastSelectedValue()
            _baseList.Add(item)
            UpdateSelectedIndex()
            ' The index comes from IndexOf, so when an equal item is already present, it is the
            ' first match rather than the appended position.
            Return _baseList.IndexOf(item)
        Catch
            Throw
        End Try
    End Function

    Public Sub Clear() Implements System.Collections.IList.Clear
        _baseList.Clear()
        _LastSelectedValue = Nothing
    End Sub

    Public Function Contains(value As Object) As Boolean Implements System.Collections.IList.Contains
        Return _baseList.Contains(value)
    End Function

    Public Sub CopyTo(array As System.Array, index As Integer) Implements System.Collections.ICollection.CopyTo
        _baseList.CopyTo(array, index)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
        Get
            Return _baseList.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return _baseList.GetEnumerator
    End Function

    Public Function IndexOf(value As Object) As Integer Implements System.Collections.IList.IndexOf
        If (value Is Nothing) Then
            Return -1
        End If
        Return _baseList.IndexOf(value)
    End Function

    Public Sub Insert(index As Integer, value As Object) Implements System.Collections.IList.Insert
        ' Example: with A, B and C listed and B selected at index 1, Insert(0, X) moves B to index
        ' 2, and UpdateSelectedIndex then selects index 2.
        SetLastSelectedValue()
        _baseList.Insert(index, value)
        UpdateSelectedIndex()
    End Sub

    ReadOnly Property IsFixedSize As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    ReadOnly Property IsReadOnly As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return _baseList.IsReadOnly
        End Get
    End Property

    Public ReadOnly Property IsSynchronized As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Default Property Item(
      ByVal index As Integer
    ) As Object Implements System.Collections.IList.Item
        Get
            Return _baseList(index)
        End Get
        Set(ByVal value As Object)
            _baseList(index) = value
        End Set
    End Property

    Public Sub Remove(item As Object) Implements System.Collections.IList.Remove
        Try
            SetLastSelectedValue()

            'If the removed item is the last selected value, then then last selected value get cleared.
            If Not _LastSelectedValue Is Nothing AndAlso _baseList.IndexOf(item) = _baseList.IndexOf(_LastSelectedValue) Then
                _LastSelectedValue = Nothing
            End If

            ' With the remembered value cleared, UpdateSelectedIndex does not reselect; otherwise
            ' the selected object that remains is reselected at its shifted index.
            _baseList.Remove(item)
            UpdateSelectedIndex()
        Catch
            Throw
        End Try
    End Sub

    Public Sub RemoveAt(index As Integer) Implements System.Collections.IList.RemoveAt
        Try
            SetLastSelectedValue()

            'If the removed item is the last selected value, then then last selected value get cleared.
            If Not _LastSelectedValue Is Nothing AndAlso index = _baseList.IndexOf(_LastSelectedValue) Then
                _LastSelectedValue = Nothing
            End If

            _baseList.RemoveAt(index)
            UpdateSelectedIndex()
        Catch
            Throw
        End Try
    End Sub

    Public ReadOnly Property SyncRoot As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return DirectCast(_baseList, ICollection).SyncRoot
        End Get
    End Property

    Public Sub AddRange(ByVal items As Object())
        For Each item As Object In items
            Add(item)
        Next item
    End Sub

    Private Sub SetLastSelectedValue()
        _LastSelectedValue = _owner.SelectedItem
    End Sub

    Private Sub UpdateSelectedIndex()
        'After all the items get cleared, the selectedIndex should be -1.

        If _LastSelectedValue Is Nothing Then
            Return
        Else
            'Assume the removed item is not the last seleted one. So set the selected index back to the last selected item.

            Dim lastSelectedIndex = _baseList.IndexOf(_LastSelectedValue)
            If lastSelectedIndex <> _owner.SelectedIndex Then
                _owner.SelectedIndex = lastSelectedIndex
            End If
        End If

    End Sub

End Class
