' Shows items in a ListBox whose public add, remove, clear and resize calls may come from any
' thread and are marshalled to the UI thread with Invoke. When IsAutoSized is set,
' UpdateControlHeight fits the height to the item count clamped between MinItemsToShow and
' MaxItemsToShow, plus a spare row and, when the window style shows a horizontal scroll bar, its
' height. Only ClearListBox and ResizeControl recompute the height; inserting or removing items
' does not. IsBitMapped, UpdateRateMs and TimeUntilNextUpdate are only stored here. Enabled-state
' changes go through a CompatibilityHelper as in the other controls.
Imports Basler.TracerX
Imports System.Runtime.InteropServices

Partial Public Class BaslerMeterListBox
    Implements ICompatibilityControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.CustomControls.BaslerMeterListBox")
    Private WithEvents _compatibilityHelper As New CompatibilityHelper( _
    AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
#Region "ICompatibilityControl Members"
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property
#End Region

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub
    ''' <summary>
    ''' Setting Enabled here re-enters OnEnabledChanged, which passes back through the helper.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Public Delegate Sub ItemDelegate(ByVal item As Object)
    ''' <summary>
    ''' Invoke is synchronous, so a background caller waits until the insert is done. An item
    ''' already present, as judged by Items.Contains, is ignored; new items go to index 0 so the
    ''' newest appears on top.
    ''' </summary>
    Public Sub InsertItemAtBeginning(ByVal item As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New ItemDelegate(AddressOf InsertItemAtBeginning), New Object() {item})
        Else
            If Not Me.Items.Contains(item) Then
                Me.Items.Insert(0, item)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removing an item that is not in the list does nothing.
    ''' </summary>
    Public Sub RemoveItem(ByVal item As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New ItemDelegate(AddressOf RemoveItem), New Object() {item})
        Else
            If Me.Items.Contains(item) Then
                Me.Items.Remove(item)
            End If
        End If
    End Sub

    Private Delegate Sub ClearListBoxDelegate()
    ''' <summary>
    ''' Recomputes the height after clearing so an auto-sized control shrinks back to MinItemsToShow
    ''' rows.
    ''' </summary>
    Public Sub ClearListBox()
        If Me.InvokeRequired Then
            Me.Invoke(New ClearListBoxDelegate(AddressOf ClearListBox))
        Else
            Me.Items.Clear()
            UpdateControlHeight()
        End If
    End Sub

    ''' <summary>
    ''' Call this after InsertItemAtBeginning or RemoveItem, since neither updates the height.
    ''' </summary>
    Public Sub ResizeControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf ResizeControl))
        Else
            UpdateControlHeight()
        End If
    End Sub

    Private _IsBitMapped As Boolean = False
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("False")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Boolean which determines whether the control uses a bitmapped setting or polls until a specified string is found")> _
    Public Property IsBitMapped() As Boolean
        Get
            Return _IsBitMapped
        End Get
        Set(ByVal Value As Boolean)
            _IsBitMapped = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; nothing in this class reads it.
    ''' </summary>
    Private _UpdateRateMs As Integer = 5000
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("5000")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("If not bitmapped, the rate at which it should begin a new poll from the device for items.")> _
    Public Property UpdateRateMs() As Integer
        Get
            Return _UpdateRateMs
        End Get
        Set(ByVal Value As Integer)
            _UpdateRateMs = Value
        End Set
    End Property

    Private _TimeUntilNextUpdate As Integer = 0
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("0")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("If not bitmapped, the time left until a new poll from the device for items should begin.")> _
    Public Property TimeUntilNextUpdate() As Integer
        Get
            Return _TimeUntilNextUpdate
        End Get
        Set(ByVal Value As Integer)
            _TimeUntilNextUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Lower bound on rows used by UpdateControlHeight; it also sets the item count from which the
    ''' scroll bar height is added.
    ''' </summary>
    Private _MinItemsToShow As Integer = 5
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("5")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Minimum number of items the control will show if IsAutoSized = True.")> _
    Public Property MinItemsToShow() As Integer
        Get
            Return _MinItemsToShow
        End Get
        Set(ByVal Value As Integer)
            _MinItemsToShow = Value
        End Set
    End Property

    Private _MaxItemsToShow As Integer = 20
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("20")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Maximum number of items the control will show if IsAutoSized = True.")> _
    Public Property MaxItemsToShow() As Integer
        Get
            Return _MaxItemsToShow
        End Get
        Set(ByVal Value As Integer)
            _MaxItemsToShow = Value
        End Set
    End Property

    Private _IsAutoSized As Boolean = False
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue("False")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("If True the control will automatically grow/shrink between the MinItemsToShow and MaxItemsToShow.")> _
    Public Property IsAutoSized() As Boolean
        Get
            Return _IsAutoSized
        End Get
        Set(ByVal Value As Boolean)
            _IsAutoSized = Value
        End Set
    End Property

#Region "Control Auto-Sizing Code"
    ''' <summary>
    ''' Win32 call that reads a value from the window's data; with GWL_STYLE it returns the style
    ''' bits, including the scroll bar flags.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetWindowLong")> Private Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    Private Const GWL_STYLE As Integer = -16
    Private Const WS_VSCROLL As Integer = &H200000
    Private Const WS_HSCROLL As Integer = &H100000

    ''' <summary>
    ''' Reading ctl.Handle creates the window handle if it does not exist yet.
    ''' </summary>
    Private Shared Function GetVisibleScrollBars(ByVal ctl As Control) As ScrollBars
        Dim val As Integer = GetWindowLong(ctl.Handle, GWL_STYLE)
        Dim HScrollVisible As Boolean = CBool(val And WS_HSCROLL)	'Determine if the horizontal scrollbar is visible
        Dim VScrollVisible As Boolean = CBool(val And WS_VSCROLL)	'Determine if the vertical scrollbar is visible

        ' Maps the two style bits onto the ScrollBars enumeration; neither bit set falls through
        ' to None.
        If HScrollVisible Then
            If VScrollVisible Then
                Return ScrollBars.Both
            Else
                Return ScrollBars.Horizontal
            End If
        Else
            If VScrollVisible Then
                Return ScrollBars.Vertical
            End If
        End If

        Return ScrollBars.None
    End Function

    Private Sub UpdateControlHeight()
        If IsAutoSized = True Then
            Dim NewHeight As Integer = Me.Height
            ' Example with ItemHeight 13, Min 5 and Max 20: 3 items become 5 rows, then 6 with the
            ' spare row, so 78 plus padding; 25 items become 20, then 21 rows, so 273 plus
            ' padding.
            Dim ItemCount As Integer = MinItemsToShow
            If Me.Items.Count > MaxItemsToShow Then
                ItemCount = MaxItemsToShow
            ElseIf Me.Items.Count < MinItemsToShow Then
                ItemCount = MinItemsToShow
            Else
                ItemCount = Me.Items.Count
            End If
            'Add one to handle the horizontal scroll bar
            ItemCount += 1

            ' Uses DefaultPadding rather than Padding, so padding set on the control is not
            ' counted.
            NewHeight = (ItemCount * Me.ItemHeight) + Me.DefaultPadding.Top + Me.DefaultPadding.Bottom
            Dim scrollType As ScrollBars = GetVisibleScrollBars(Me)
            'Add the height of the horizontal scroll bar if needed
            If Me.Items.Count >= MinItemsToShow - 1 Then
                If (scrollType = ScrollBars.Horizontal) OrElse (scrollType = ScrollBars.Both) Then
                    NewHeight += SystemInformation.HorizontalScrollBarHeight + 2
                End If
            End If
            ' BoundsSpecified.Height means only the height is applied; the zero position and width
            ' arguments are ignored.
            Me.SetBounds(0, 0, 0, NewHeight, System.Windows.Forms.BoundsSpecified.Height)
        End If
    End Sub
#End Region
End Class
