' Keeps a name-keyed cache of a form's controls, so that code can look them up by string. Init
' stores the form and fills the cache with a breadth-first walk through nested containers. The
' indexer, TryGetValue and ContainsKey fall back to searching the form when a name is missing, and
' they add any control found to the cache. Add and Remove keep the cache in step when controls,
' with their GroupBox and Panel children, are added or taken away at run time. When several
' controls share a name, only the first one met is kept.
Imports System.Windows.Forms

Public Class ControlTable
    Private _view As Form
    ''' <summary>
    ''' Keys are Control.Name and are compared case-sensitively, while Controls.Find ignores case.
    ''' </summary>
    Private _dictionary As Dictionary(Of String, Control) = New Dictionary(Of String, Control)

    Public Sub Init(ByVal view As Form)
        _view = view
        CacheAllControls()
    End Sub

    Default Public ReadOnly Property Item(ByVal name As String) As Control
        Get
            Dim ctl As Control = Nothing

            ' On a miss, the whole form is searched; a null result is returned, and a debug
            ' message printed, when nothing matches.
            If _dictionary.TryGetValue(name, ctl) Then
                Return ctl
            Else
                ' the dictionary is not up to date so just lookup the control directly from the names and add it
                Dim foundControls() As Control = _view.Controls.Find(name, True)
                If foundControls.Length > 0 Then

                    ' make sure the control in not already in the dictionary
                    If _dictionary.TryGetValue(foundControls(0).Name, ctl) Then
                        Return ctl
                    Else
                        Dim found As Control = foundControls(0)
                        _dictionary.Add(found.Name, found)
                        Return found
                    End If
                Else
                    Debug.Print(String.Format("Control name not found: {0}", name))
                    Return Nothing
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property Items() As ICollection
        Get
            ' This is the dictionary's own value collection, not a copy, so later changes to the
            ' cache show through it.
            Return _dictionary.Values
        End Get
    End Property

    Public Sub Add(ByVal ctrl As Control)
        ' A control whose name is already cached is skipped together with its children, even when
        ' it is a different control instance.
        If Not _dictionary.ContainsKey(ctrl.Name) Then

            _dictionary.Add(ctrl.Name, ctrl)
            AddChildControls(ctrl)
        End If
    End Sub

    Public Sub Remove(ByVal ctrl As Control)
        ' Removal goes by name, so a different cached control with the same name is the one
        ' dropped.
        If _dictionary.ContainsKey(ctrl.Name) Then
            _dictionary.Remove(ctrl.Name)
            RemoveChildControls(ctrl)
        End If
    End Sub

    Public Sub AddChildControls(ByVal container As Control)
        Dim ctl As Control

        ' Add itself descends into each child's controls, so the extra GroupBox or Panel recursion
        ' meets names already cached, and Add skips them.
        For Each ctl In container.Controls

            Add(ctl)
            If TypeOf (ctl) Is GroupBox Then
                If ctl.Controls.Count > 0 Then
                    AddChildControls(ctl)
                End If
            ElseIf TypeOf (ctl) Is Panel Then
                If ctl.Controls.Count > 0 Then
                    AddChildControls(ctl)
                End If
            End If
        Next

    End Sub

    Public Sub RemoveChildControls(ByVal container As Control)
        ' A child whose name is not cached is not descended by Remove, so the explicit recursion
        ' below still clears GroupBox and Panel contents.
        For Each ctl As Control In container.Controls
            Remove(ctl)
            If TypeOf (ctl) Is GroupBox Then
                If ctl.Controls.Count > 0 Then
                    RemoveChildControls(ctl)
                End If
            ElseIf TypeOf (ctl) Is Panel Then
                If ctl.Controls.Count > 0 Then
                    RemoveChildControls(ctl)
                End If
            End If
        Next

    End Sub

    Public Function TryGetValue(ByVal name As String, ByRef ctl As System.Windows.Forms.Control) As Boolean
        If _dictionary.ContainsKey(name) Then
            Return _dictionary.TryGetValue(name, ctl)
        Else
            ' On a miss, the first match is returned and cached along with its children.
            Dim controls() As Control = _view.Controls.Find(name, True)
            If controls.Length > 0 Then
                ctl = controls(0)
                Me.Add(controls(0))
                Return True
            Else
                Debug.Print(String.Format("Control name not found: {0}", name))
                Return False
            End If
        End If
    End Function

    Private Sub CacheAllControls()
        If _view IsNot Nothing Then
            ' The cache is rebuilt from scratch; if Init was given Nothing, the cache is left as
            ' it was.
            _dictionary.Clear()

            Dim controls As ICollection = GetControls(_view)

            For Each ctrl As Control In controls
                If Not _dictionary.ContainsKey(ctrl.Name) Then
                    _dictionary.Add(ctrl.Name, ctrl)
                End If
            Next

        End If
    End Sub

    Public Function ContainsKey(ByVal name As String) As Boolean

        If _dictionary.ContainsKey(name) Then
            Return True
        Else
            ' On a miss, the full control list is rebuilt and scanned, so this costs a walk of the
            ' whole form.
            Dim controls As ICollection = GetControls(_view)

            For Each ctrl As Control In controls

                If ctrl.Name = name Then
                    _dictionary.Add(ctrl.Name, ctrl)
                    Return True
                End If
            Next

            Return False
        End If

    End Function

    Public Sub RefreshControls()
        CacheAllControls()
    End Sub


    ''' <summary>
    ''' Queue-based walk: only GroupBox, Panel, FlowLayoutPanel, TableLayoutPanel and SplitContainer
    ''' are descended (SplitContainer's halves are panels, so they are descended as well). Children
    ''' of other controls, such as tab controls, are not listed. The parent itself is not in the
    ''' result.
    ''' </summary>
    Private Shared Function GetControls(ByVal parentCtl As Control) As IList
        Dim controls = New List(Of Control)
        Dim ctlsObtained = New List(Of Control)

        ' add the parent to the list, to make sure we get all the controls under the parent
        ctlsObtained.Add(parentCtl)

        ' we will find out all the control hierarchy under the Parent Form.
        'Every time we get a control which has a child controls inside, we will add that control 
        '  to the control list and at last we return the List(Of Control) "controls"

        While ctlsObtained.Count > 0

            For Each Ctrl As Control In ctlsObtained(0).Controls
                If Ctrl.Controls.Count > 0 Then
                    If TypeOf (Ctrl) Is GroupBox OrElse TypeOf (Ctrl) Is Panel _
                        OrElse TypeOf (Ctrl) Is FlowLayoutPanel OrElse TypeOf (Ctrl) Is TableLayoutPanel _
                        OrElse TypeOf (Ctrl) Is SplitContainer Then
                        ctlsObtained.Add(Ctrl)
                    End If
                End If
                controls.Add(Ctrl)
            Next

            ' The head of the queue is removed only after all its children have been listed and
            ' any containers among them queued.
            ctlsObtained.Remove(ctlsObtained(0))
        End While

        Return controls
    End Function

End Class
