' A modal dialog that edits the baud rate, data bits, parity, stop bits and flow control held in
' SelectedSerialPortSettings. ShowDialog first fills the four combo boxes and then selects the
' entries matching the current settings, since each Set method searches items the Load methods
' created. On OK, the Get methods read the controls back and write into that same settings object,
' so the caller sees the changes through its own reference; Cancel writes nothing. Parity and stop
' bits are bound through lists of small name/value structures, while baud rate and data bits are
' listed as plain integers.
Imports System.IO
Imports Basler.IXSATRO.Communications

Public Class AdvancedSerialPortProperties

    ''' <summary>
    ''' Name and Value are the DisplayMember and ValueMember strings given to the combo box binding,
    ''' so renaming either property breaks the binding without a compile error.
    ''' </summary>
    Private Structure Parity
        Public Property Value As Ports.Parity
        Public Property Name As String
    End Structure

    Private Structure StopBits
        Public Property Value As Ports.StopBits
        Public Property Name As String
    End Structure

    ''' <summary>
    ''' These lists are the DataSource of the parity and stop-bit combo boxes, and each Load call
    ''' builds a new one.
    ''' </summary>
    Private _parityList As IList(Of Parity)
    Private _stopBitsList As IList(Of StopBits)

#Region " Public Properties "

    Public Property CommSettings As CommSettings
    Public Property SelectedSerialPortSettings As SerialPortSettings

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' The same localized text is both added as a baud-rate item and compared in
    ''' GetSelectedBaudRate, so the two sides always match.
    ''' </summary>
    Private ReadOnly Property AutoDetectString() As String
        Get
            Return ml_string(844, "Auto Detect")
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Both properties must be set before the call; the asserts exist only in debug builds, and in
    ''' release a Nothing SelectedSerialPortSettings throws NullReferenceException at the With
    ''' block. Loading must come before the Set calls, because they select among the loaded items.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
#If DEBUG Then
        Debug.Assert(Me.CommSettings IsNot Nothing)
        Debug.Assert(Me.SelectedSerialPortSettings IsNot Nothing)
#End If

        Me.LoadBaudRates()
        Me.LoadDataBits()
        Me.LoadParity()
        Me.LoadStopBits()

        With Me.SelectedSerialPortSettings
            Me.uiFlowControl.Checked = .FlowControlEnabled
            Me.SetBaudRate(.BaudRate)
            Me.SetDataBits(.DataBits)
            Me.SetParity(.Parity)
            Me.SetStopBits(.StopBits)
        End With

        Return MyBase.ShowDialog(owner)
    End Function

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Assigning DialogResult closes the modal dialog and becomes ShowDialog's return value.
    ''' </summary>
    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiOK.Click
        With Me.SelectedSerialPortSettings
            .BaudRate = Me.GetSelectedBaudRate()
            .FlowControlEnabled = Me.uiFlowControl.Checked
            .Parity = Me.GetSelectedParity()
            .DataBits = Me.GetSelectedDataBits()
            .StopBits = Me.GetSelectedStopBits()
        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region " Data Banding and Selecting "


#Region " Baud Rate "

    Private Sub LoadBaudRates()
        Me.uiBaudRate.Items.Clear()
        Me.uiBaudRate.Items.Add(AutoDetectString)

        'We obviously don't need/want all of the different baud rates defined in the enum, so only get valid baud rates.
        Dim baudRates As New List(Of Integer)
        ' Each enum member is checked. Markers and the three lowest rates are dropped, so a member
        ' such as BaudRate9600 is kept as its integer value, and the sorted integers follow the
        ' Auto Detect entry at index 0.
        For Each rate As SerialPortSettings.BaudRates In System.Enum.GetValues(GetType(SerialPortSettings.BaudRates))
            Select Case rate
                Case SerialPortSettings.BaudRates.NotSet, _
                    SerialPortSettings.BaudRates.AutoDetect, _
                    SerialPortSettings.BaudRates.Max, _
                    SerialPortSettings.BaudRates.BaudRate1200, _
                    SerialPortSettings.BaudRates.BaudRate2400, _
                    SerialPortSettings.BaudRates.BaudRate4800
                    'Do nothing
                Case Else
                    baudRates.Add(rate)
            End Select
        Next

        'Sort them since they are not in any particular order currently
        baudRates.Sort()

        'Add items to the combobox
        For Each rate As Integer In baudRates
            Me.uiBaudRate.Items.Add(rate)
        Next
    End Sub

    ''' <summary>
    ''' The combo box holds boxed Integers, so the enum is converted to Integer first; a boxed enum
    ''' would never equal a boxed Integer and nothing would be selected. Values not listed here, for
    ''' example BaudRate2400 or NotSet, fall back to showing 115200.
    ''' </summary>
    Private Sub SetBaudRate(ByVal selectedRate As SerialPortSettings.BaudRates)
        Select Case selectedRate
            Case SerialPortSettings.BaudRates.AutoDetect
                Me.uiBaudRate.SelectedItem = AutoDetectString
            Case SerialPortSettings.BaudRates.BaudRate9600
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate9600, Integer)
            Case SerialPortSettings.BaudRates.BaudRate14400
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate14400, Integer)
            Case SerialPortSettings.BaudRates.BaudRate19200
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate19200, Integer)
            Case SerialPortSettings.BaudRates.BaudRate28800
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate28800, Integer)
            Case SerialPortSettings.BaudRates.BaudRate38400
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate38400, Integer)
            Case SerialPortSettings.BaudRates.BaudRate57600
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate57600, Integer)
            Case SerialPortSettings.BaudRates.BaudRate115200
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate115200, Integer)
            Case Else
                Me.uiBaudRate.SelectedItem = CType(SerialPortSettings.BaudRates.BaudRate115200, Integer)
        End Select
    End Sub

    ''' <summary>
    ''' Matching is done on the displayed text: the item 19200 shows as "19200", which equals the
    ''' decimal string of BaudRate19200. Any other text, including typed text or an empty box,
    ''' becomes BaudRate115200, so the initial 0 is always replaced.
    ''' </summary>
    Private Function GetSelectedBaudRate() As SerialPortSettings.BaudRates
        Dim selected As SerialPortSettings.BaudRates = 0
        Select Case Me.uiBaudRate.Text
            Case AutoDetectString
                selected = SerialPortSettings.BaudRates.AutoDetect
            Case CType(SerialPortSettings.BaudRates.BaudRate9600, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate9600
            Case CType(SerialPortSettings.BaudRates.BaudRate14400, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate14400
            Case CType(SerialPortSettings.BaudRates.BaudRate19200, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate19200
            Case CType(SerialPortSettings.BaudRates.BaudRate28800, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate28800
            Case CType(SerialPortSettings.BaudRates.BaudRate38400, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate38400
            Case CType(SerialPortSettings.BaudRates.BaudRate57600, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate57600
            Case CType(SerialPortSettings.BaudRates.BaudRate115200, Integer).ToString
                selected = SerialPortSettings.BaudRates.BaudRate115200
            Case Else
                selected = SerialPortSettings.BaudRates.BaudRate115200
        End Select

        Return selected
    End Function

#End Region

#Region " Data Bits "

    ''' <summary>
    ''' Text that matches neither integer string, for example an empty box, leaves the Eight
    ''' default.
    ''' </summary>
    Private Function GetSelectedDataBits() As SerialPortSettings.DataBitSettings
        Dim selected As SerialPortSettings.DataBitSettings = SerialPortSettings.DataBitSettings.Eight
        Select Case Me.uiDataBits.Text
            Case CType(SerialPortSettings.DataBitSettings.Seven, Integer).ToString
                selected = SerialPortSettings.DataBitSettings.Seven
            Case CType(SerialPortSettings.DataBitSettings.Eight, Integer).ToString
                selected = SerialPortSettings.DataBitSettings.Eight
        End Select

        Return selected
    End Function

    Private Sub LoadDataBits()
        Me.uiDataBits.Items.Clear()
        Me.uiDataBits.Items.Add(CType(SerialPortSettings.DataBitSettings.Seven, Integer))
        Me.uiDataBits.Items.Add(CType(SerialPortSettings.DataBitSettings.Eight, Integer))
    End Sub

    ''' <summary>
    ''' A value other than Seven or Eight leaves the selection unchanged, so OK then returns
    ''' whatever GetSelectedDataBits derives from the box's text.
    ''' </summary>
    Private Sub SetDataBits(ByVal dataBits As SerialPortSettings.DataBitSettings)
        Select Case dataBits
            Case SerialPortSettings.DataBitSettings.Seven
                Me.uiDataBits.SelectedItem = CType(SerialPortSettings.DataBitSettings.Seven, Integer)
            Case SerialPortSettings.DataBitSettings.Eight
                Me.uiDataBits.SelectedItem = CType(SerialPortSettings.DataBitSettings.Eight, Integer)
        End Select
    End Sub

#End Region

#Region " Parity "

    Private Function GetSelectedParity() As Ports.Parity
        ' SelectedItem is an unboxed copy of the structure. If nothing is selected, Nothing
        ' converts to the default structure, whose Value is the enum member equal to zero.
        Dim selectedParity As Parity = Me.uiParity.SelectedItem

        Return selectedParity.Value
    End Function

    Private Sub LoadParity()
        ' The names go through ml_string, so the display text is localized while Value stays the
        ' Ports enum used by the settings.
        Me._parityList = New List(Of Parity)
        Me._parityList.Add(New Parity() With {.Value = Ports.Parity.None, .Name = ml_string(150, "None")})
        Me._parityList.Add(New Parity() With {.Value = Ports.Parity.Even, .Name = ml_string(846, "Even")})
        Me._parityList.Add(New Parity() With {.Value = Ports.Parity.Odd, .Name = ml_string(847, "Odd")})
        Me._parityList.Add(New Parity() With {.Value = Ports.Parity.Mark, .Name = ml_string(848, "Mark")})
        Me._parityList.Add(New Parity() With {.Value = Ports.Parity.Space, .Name = ml_string(849, "Space")})

        Me.uiParity.Items.Clear()
        ' Binding fills Items with boxed Parity structures, which SetParity then walks and
        ' GetSelectedParity unboxes.
        Me.uiParity.DataSource = Me._parityList
        Me.uiParity.DisplayMember = "Name"
        Me.uiParity.ValueMember = "Value"
    End Sub

    Private Sub SetParity(ByVal parity As Ports.Parity)
        ' The search is linear and stops at the first item with an equal Value. Assigning the
        ' structure back as SelectedItem works because structures compare by their field values.
        ' If no item matches, the current selection stays.
        For Each item In Me.uiParity.Items
            Dim p As Parity = item
            If p.Value = parity Then
                Me.uiParity.SelectedItem = p
                Exit For
            End If
        Next
    End Sub

#End Region

#Region " Stop Bits "

    Private Function GetSelectedStopBits() As Ports.StopBits
        ' The same unboxing as in GetSelectedParity: no selection yields the default structure and
        ' the zero-valued StopBits member.
        Dim selectedLength As StopBits = Me.uiStopBits.SelectedItem

        Return selectedLength.Value
    End Function

    Private Sub LoadStopBits()
        Me._stopBitsList = New List(Of StopBits)
        Me._stopBitsList.Add(New StopBits() With {.Value = Ports.StopBits.None, .Name = ml_string(150, "None")})
        Me._stopBitsList.Add(New StopBits() With {.Value = Ports.StopBits.One, .Name = ml_string(850, "One")})
        ' The label is a literal numeral rather than an ml_string lookup, so it is shown the same
        ' in every language.
        Me._stopBitsList.Add(New StopBits() With {.Value = Ports.StopBits.OnePointFive, .Name = "1.5"})
        Me._stopBitsList.Add(New StopBits() With {.Value = Ports.StopBits.Two, .Name = ml_string(851, "Two")})

        Me.uiStopBits.Items.Clear()
        ' As with parity, binding makes Items the StopBits structures, with Name shown and Value
        ' used for matching.
        Me.uiStopBits.DataSource = Me._stopBitsList
        Me.uiStopBits.DisplayMember = "Name"
        Me.uiStopBits.ValueMember = "Value"
    End Sub

    Private Sub SetStopBits(ByVal stopBits As Ports.StopBits)
        ' The same first-match search as SetParity, comparing only Value; an unknown value leaves
        ' the selection unchanged.
        For Each item In Me.uiStopBits.Items
            Dim s As StopBits = item
            If s.Value = stopBits Then
                Me.uiStopBits.SelectedItem = s
                Exit For
            End If
        Next
    End Sub

#End Region

#End Region

End Class
