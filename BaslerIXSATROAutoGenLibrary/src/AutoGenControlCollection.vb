''' <summary>
''' Keeps a composite's controls in a non-generic SortedList keyed by integer tab order, so
''' enumerating Values yields controls in ascending tab order. The integer indexer looks up by that
''' key. The string indexer scans the values for a matching control name and hands writes on to the
''' integer indexer.
''' </summary>
<Serializable()> _
Friend Class AutoGenControlCollection
    Inherits SortedList
    Default Public Property Item(ByVal tabOrder As Integer) As AutoGenControl
        Get
            Dim key As Integer = tabOrder
            ' A tab order that is not present returns Nothing rather than throwing, unlike the
            ' setter.
            If (MyBase.Contains(key)) Then
                Return (DirectCast(MyBase.Item(key), AutoGenControl))
            Else
                Return (Nothing)
            End If
        End Get
        Set(ByVal Value As AutoGenControl)
            Dim key As Integer = tabOrder
            ' The setter only replaces an existing entry and never adds one, so a new tab order
            ' must go through Add.
            If (MyBase.Contains(key)) Then
                Try
                    MyBase.Item(key) = Value
                Catch ex As Exception
                    Throw
                End Try
            Else
                Throw New Exception(String.Format("Key '{0}' does not exist in AutoGenControlCollection.", key))
            End If
        End Set
    End Property

    Default Public Property Item(ByVal controlName As String) As AutoGenControl
        Get
            ' Linear scan in tab-order sequence, so when two controls share a name the one with
            ' the lowest tab order is returned.
            For Each agc As AutoGenControl In MyBase.Values
                If agc.ControlName = controlName Then
                    Return agc
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal Value As AutoGenControl)
            For Each agc As AutoGenControl In MyBase.Values
                If agc.ControlName = controlName Then
                    ' Writes under the found control's tab order, so the replacement is stored
                    ' under the old key even if Value carries a different TabOrder.
                    Me.Item(agc.TabOrder) = Value
                    Return
                End If
            Next
            Throw New Exception(String.Format("Control Name '{0}' does not exist in AutoGenControlCollection.", controlName))
        End Set
    End Property
    ''' <summary>
    ''' Returns the base list's values, which enumerate in ascending tab order.
    ''' </summary>
    Public Shadows ReadOnly Property Items() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property
    Public Shadows Sub Add(ByVal controlName As String, ByVal tabOrder As Integer _
                           , ByVal controlType As String, ByVal controlText As String, ByVal controlLength As AutoGenControl.CtlLength _
                           , ByVal properties As List(Of AutoGenProperty))
        Dim ctl As New AutoGenControl With {.ControlName = controlName, .TabOrder = tabOrder _
                                            , .ControlType = controlType, .ControlText = controlText, .ControlLength = controlLength _
                                            , .Properties = properties}
        Dim key As Integer = tabOrder
        ' The base SortedList.Add throws ArgumentException when this tab order is already used.
        MyBase.Add(key, ctl)
        ctl = Nothing
    End Sub
    Public Overloads Function ContainsKey(ByVal tabOrder As Integer) As Boolean
        Dim key As Integer = tabOrder
        If (MyBase.Contains(key)) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
