Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.Core.Libraries.TracerX
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Partial Public MustInherit Class BaseController

Protected Friend Sub CreateLayoutController()
' Must run before ResizeAndLayoutScreen or CreateScreenLayoutUtils. Those use
' _LayoutController directly and fail while it is Nothing. App and View must already
' be set.
_LayoutController = New BaseControllerFormatResizeAndLayout(App.AutoGenViews, View)
_LayoutController.FormatControlFontMethod = AddressOf FormatControlFont
End Sub

Protected Overridable Sub FormatControlFonts(ByVal ctls As List(Of Control))
LayoutController.FormatControlFonts(ctls)
End Sub

Protected Function GetRootControls() As List(Of Control)
Return LayoutController.GetRootControls()
End Function

''' <summary>
''' Provides the default implementation for resizing and laying out the screen.
''' </summary>
''' <remarks>
''' You must call FormatControlFonts and then ResizeAndLayoutScreen from the Load event of the form. 
''' Calls to these methods should not be placed in a form's constructor or in its InitializeComponent().
''' 
''' </remarks>
Protected Overridable Sub ResizeAndLayoutScreen()

' Column containers are refreshed before the resizing rules run.
_LayoutController.RefreshColumnContainerControls()
RunResizingRules()
End Sub

''' <summary>
''' Provides the default implementation to be called when the view is initialized.
''' </summary>
''' <remarks>Typically called as the last method referenced in an override of the ViewOnLoad Event</remarks>
Protected Overridable Sub ViewOnLoad() Handles _view.ViewOnLoad
' Update the screen
ViewLoaded = True

' Event order on load is BeforeViewUpdated, layout, ViewUpdated, then InitViewUpdated.
' InitViewUpdated is raised only here.
OnBeforeViewUpdated()

ResizeAndLayoutScreen()

OnViewUpdated()
OnInitViewUpdated()

End Sub

Protected Function CreateScreenLayoutUtils(Optional ByVal SetTargets As Boolean = True) As ScreenLayoutUtils
Return _LayoutController.CreateScreenLayoutUtils(SetTargets)
End Function

Protected Function CreateScreenLayoutUtils(ByVal ParamArray ctls() As Control) As ScreenLayoutUtils
Return _LayoutController.CreateScreenLayoutUtils(ctls)
End Function

''' <summary>
''' Sets the busy flag around one update pass. If a close was requested while the pass ran,
''' the close is posted with BeginInvoke so the form closes after the current call returns.
''' It returns False so the caller runs no further pass on a closing form.
''' </summary>
Protected Function RunUpdate(ByVal updateFunction As Func(Of Boolean)) As Boolean
_isBusy = True
Dim result As Boolean
Try
result = updateFunction.Invoke()
Finally
_isBusy = False
If _closeRequested Then
CType(View, Control).BeginInvoke(Sub()
									 CType(View, Form).Close()
								 End Sub)
End If
End Try
If _closeRequested Then
Return False
End If
Return result
End Function

    ''' <summary>
    ''' Update all controls.
    ''' </summary>
    ''' <returns>True when both update passes completed</returns>
    ''' <remarks>
    ''' <para>First calls the Data Rules on the UI Controls. This moves the data from 
    ''' the UI to the App.SystemData() and App.AllGraphicGroups objects.</para>'
    ''' <para>Second, calls Non-Data rules which formats the controls in the UI for the 
    ''' loaded data.</para>
    ''' </remarks>
    Protected Function UpdateAllControls() As Boolean

' The data pass runs first so the non-data rules format the controls against the data
' just moved out of the UI. A False from the first pass means the form is closing, so
' the second pass is skipped.
If Not RunUpdate(AddressOf UpdateAllControlsData) Then Return False
If Not RunUpdate(AddressOf UpdateAllControlsNonData) Then Return False

Return True

End Function

Private Function UpdateAllControlsData() As Boolean
Try

' _uacInit is set only at the end of the first non-data pass. So the begin-init
' and end-init events fire only on the first full update.
If Not _uacInit Then
	OnBeginInitUpdateAllControls()
End If

OnBeginUpdateAllControls()

' Update all controls recursively
UpdateChildControls(_view)

OnEndUpdateAllControls()

Return True

Catch ex As Exception
Throw
End Try
End Function


Private Function UpdateAllControlsNonData() As Boolean
Try

' Format the controls based on the current data
RunRules()

RunAutoGenRules()

'Perform the function disabled check
PerformFunctionDisableCheck()

'If this is the first time through UpdateAllControls,
'turn off the auto size property of all containers
If Not _uacInit Then
	' Sizes are frozen before the form formats are applied, and only on the first
	' pass. Later passes keep the sizes set here unless layout runs again below.
	TurnOffAllContainerAutoSize()
	ApplyFormFormats()
	OnEndInitUpdateAllControls()
End If

' Set after the first-time block, so HasData returns True only once a whole
' non-data pass has finished.
_uacInit = True

RaiseEvent ControlsUpdated(Initialized)

' Before the view has loaded, ViewOnLoad performs the layout. After that, every
' update repeats it unless the screen asked for layout only once.
If ViewLoaded AndAlso Not ResizeAndLayoutScreenOnlyOnce Then
	' resizing and restacking now always occurs for visual studio screens when there are size changes
	OnBeforeViewUpdated()
	ResizeAndLayoutScreen()
	OnViewUpdated()
End If

Return True

Catch ex As Exception
Throw
End Try
End Function

Protected Sub OnBeginInitUpdateAllControls()
RaiseEvent BeginInitUpdateAllControls()
End Sub

Protected Sub OnBeginUpdateAllControls()
RaiseEvent BeginUpdateAllControls()
End Sub

Protected Sub OnEndUpdateAllControls()
RaiseEvent EndUpdateAllControls()
End Sub

Protected Sub OnEndInitUpdateAllControls()
RaiseEvent EndInitUpdateAllControls()
End Sub

Protected Sub OnBeforeViewUpdated()
RaiseEvent BeforeViewUpdated()
End Sub

Protected Sub OnViewUpdated()
RaiseEvent ViewUpdated()
End Sub

Protected Sub OnInitViewUpdated()
RaiseEvent InitViewUpdated()
End Sub

Protected Sub OnControlsUpdated()
RaiseEvent ControlsUpdated(Initialized)
End Sub

Protected Sub OnSetCtlEnabledState(ByVal ctl As Control)
RaiseEvent SetCtlEnabledState(ctl)
End Sub

    Protected ReadOnly Property isUACinit() As Boolean
        Get
            Return _uacInit
        End Get
    End Property

Public Function HasData() As Boolean
Return _uacInit
End Function

Protected Overridable Sub ApplyFormFormats()
Dim sw As Stopwatch = StartTimer()
' Partial auto-gen screens get both formatters, auto-gen first and then the Windows
' form formatting.
If IsAutoGen Or IsPartialAutoGen Then 
FormatAutoGenForm()
If (IsPartialAutoGen) Then
	FormatWindowsForm()
End If
Else
FormatWindowsForm()
End If
StopTimer(sw, "ApplyFormFormats")
End Sub

Protected Overridable Function IsScreenLayoutDirty() As Boolean

' The list holds only IColumnContainer controls, so the cast in the loop holds.
' Returns at the first dirty container.
Dim ctls As List(Of Control)= FormUtils.GetAllControls(CType(View, Control), GetType(IColumnContainer))
For Each colctl As IColumnContainer In ctls
If colctl.isDirty Then
	Return True
End If
Next
Return False
End Function

''' <summary>
''' Provides the default implementation for resizing and laying out the screen.
''' </summary>
''' <remarks>
''' You must call FormatControlFonts and then LayoutScreenContainers from the Load event of the form. 
''' Calls to these methods should not be placed in a form's constructor or in its InitializeComponent().
'''
''' </remarks>
Protected Overridable Sub UpdateScreenLayout()

Dim spacers As List(Of BaslerSpacer) = FormUtils.GetAllControls(CType(View, Control), GetType(BaslerSpacer)).ConvertAll(Of BaslerSpacer)(Function(n As Control) CType(n, BaslerSpacer))

If spacers.Count > 0 Then
' resizing and restacking now always occurs for visual studio screens when there are size changes
' automatically layout any spacers present in this screen
LayoutController.RefreshColumnContainerControls()

BaseControllerFormatResizeAndLayout.RefreshSpacers(spacers)
End If


LayoutController.RefreshColumnContainerControls()

End Sub

''' <summary>
''' Expand the size of the group boxes to fit the contained
''' controls as well as resize the form to fit these group boxes and the menu
''' </summary>
Protected Overridable Sub FormatAutoGenForm()
' subclasses that support AutoGen must override these methods
End Sub

''' <summary>
''' Turn off the auto size of all column containers on the screen,
''' keeping their current size
''' </summary>
Protected Overridable Sub TurnOffAllContainerAutoSize()
Dim ctls As Control() = FormUtils.GetAllControls(CType(View, Control), GetType(IColumnContainer)).ToArray
For Each ctl As Control In ctls
' The size is read before AutoSize is turned off and written back after it. This
' way the container keeps the size it had grown to.
Dim sz As Size = ctl.Size
ctl.AutoSize = False
ctl.Size = sz
ctl.Refresh()
Next
End Sub

''' <summary>
''' Apply any specific screen formatting to the screen.
''' Calls the FormatFonts method on the screen to change the font
''' of any controls as needed.
''' </summary>
Protected Overridable Sub FormatWindowsForm()

' position the containers for ordering with spacers or formatting labels with column controls
        BaseControllerFormatResizeAndLayout.FormatContainers(_view)

If Not View.DisableAutoFont Then
Dim ctls As New List(Of Control)
For Each ctl As Control In CType(View, Control).Controls
	' A FunctionDisabledMessage and all of its children are left out of font
	' formatting. Every other top-level control is included with all its
	' descendants.
	If Not TypeOf ctl Is FunctionDisabledMessage Then
		ctls.Add(ctl)
		If ctl.HasChildren Then
			ctls.AddRange(FormUtils.GetAllControls(ctl, Nothing))
		End If
	End If
Next
FormatControlFonts(ctls)
End If

End Sub

''' <summary>
''' Enables the screen and all of its controls and shows the control information tooltips.
''' </summary>
''' <remarks>
''' Every screen can override this method to adjust for additional screen specific controls.
''' </remarks>
Protected Overridable Sub ShowControlNamesActivated()
        ' Enables every control, including those disabled by the function-disabled check, so
        ' each one can show its tooltip.
        CType(View, Control).Enabled = True
Dim ctls As List(Of Control) = FormUtils.GetAllControls(CType(View, Control), Nothing)
For Each ctl As Control In ctls
            ctl.Enabled = True
        Next
        ShowControlNames()
End Sub


    ''' <summary>
    ''' Directly call this to add in the control name tooltips
    ''' </summary>
    ''' <remarks>
    ''' This method exists to add the control name tooltips in to the screen on demand.
    ''' </remarks>
    Public Sub ShowControlNames()
        Dim ctls As List(Of Control) = FormUtils.GetAllControls(CType(View, Control), Nothing)
For Each ctl As Control In ctls


If TypeOf ctl Is GroupBox Then
	Dim grpBox As GroupBox = DirectCast(ctl, GroupBox)
	grpBox.FlatStyle = FlatStyle.Standard
	grpBox.Refresh()
End If
            View.ToolTip.SetToolTip(ctl, GetTip(ctl))
            ctl.Refresh()
Next

        CType(View, Control).Refresh()
    End Sub

    Private Function GetTip(ByVal ctl As Control) As String
        ' "?" is shown when the control does not implement the column interface.
        Dim colStr As String = "?"
        Dim numColStr As String = "?"
        If TypeOf (ctl) Is IColumnControl Then
            colStr = CType(ctl, IColumnControl).ColumnNumber.ToString
        End If
        If TypeOf (ctl) Is IColumnContainer Then
            numColStr = CType(ctl, IColumnContainer).NumberOfColumns.ToString
        End If

        ' The placeholders {0} to {22} must match the 23 arguments in order. The vbCrLf
        ' arguments break the tooltip into lines.
        Return String.Format("[Name]:{0} {1}[ParentName]:{2} {3}[Size (Width,Height)]:{4},{5}  [Location (Left,Top,Right,Bottom)]:{6},{7},{8},{9} {10}[Margin (Top,Bottom)]:{11},{12} [Padding (Top,Left, Right, Bottom)]:{13},{14},{15},{16} {17}[IColumn (Column,NumberOfColumns)]:{18},{19} {20}[Font (Name,Size)]:{21},{22}", ctl.Name, vbCrLf, ctl.Parent.Name, vbCrLf, ctl.Width, ctl.Height, ctl.Left, ctl.Top, ctl.Right, ctl.Bottom, vbCrLf, ctl.Margin.Top, ctl.Margin.Bottom, ctl.Padding.Top, ctl.Padding.Left, ctl.Padding.Right, ctl.Padding.Bottom, vbCrLf, colStr, numColStr, vbCrLf, ctl.Font.FontFamily, ctl.Font.SizeInPoints)
    End Function

''' <summary>
''' Returns Nothing. StopTimer ignores its arguments, so the timing calls have no effect.
''' </summary>
Protected Function StartTimer() As Stopwatch
Return Nothing
End Function

Protected Sub StopTimer(ByVal sw As Stopwatch, ByVal msg As String)
End Sub

Private Function GetAutoGenResizingRules() As ICollection(Of ResizingRulesCollection.ResizingRule)
Dim resizerules As ResizingRulesCollection
' Resizing rules are looked up by the view's Name.
resizerules = _app.AutoGenViews.GetViewResizingRules(_view.Name)
If resizerules.Count = 0 Then
resizerules = _app.AutoGenViews.GetViewResizingRules(_view.Name)
End If
Return resizerules.Items
End Function

''' <summary>
''' Controls are found by name in View.ControlTable. Example: with a dependent Top of 40 and
''' Height of 20 (Bottom 60) and a gap of 16, the control gets Top 76 and the dependent's
''' Left.
''' </summary>
Protected Sub SetBelow(ByVal controlName As String, ByVal dependentCtlName As String, Optional ByVal gapSize As Integer = 16)
Dim depctl As Control = View.ControlTable(dependentCtlName)
Dim SDSCtl As Control = View.ControlTable(controlName)
SDSCtl.Top = depctl.Bottom + gapSize
SDSCtl.Left = depctl.Left
End Sub

''' <summary>
''' Align the controls to the top of the given control
''' </summary>
''' <param name="controlNames"></param>
''' <param name="dependentCtlName"></param>
Protected Sub AlignTops(ByVal controlNames As String(), ByVal dependentCtlName As String, Optional ByVal gapSize As Integer = 16)
Dim ctls As Control() = New Control(controlNames.Length - 1) {}
For i As Integer = 0 To (controlNames.Length - 1)
ctls(i) = View.ControlTable(controlNames(i))
Next
AlignTops(ctls, View.ControlTable(dependentCtlName), gapSize)
End Sub

''' <summary>
''' Align the controls to the top of the given control
''' </summary>
''' <param name="controls"></param>
''' <param name="dependentCtl"></param>
Protected Delegate Sub AlignTopsDelegate(ByVal controls() As Control, ByVal dependentCtl As Control, ByVal gapSize As Integer)
Protected Sub AlignTops(ByVal controls() As Control, ByVal dependentCtl As Control, Optional ByVal gapSize As Integer = 16)
' Called from another thread, it re-enters itself on the view's UI thread through
' Invoke and blocks until that call is done.
If CType(View, Control).InvokeRequired Then
CType(View, Control).Invoke(New AlignTopsDelegate(AddressOf AlignTops), controls, dependentCtl, gapSize)
Else
For Each ctl As Control In controls
	ctl.Top = dependentCtl.Top
Next
End If
End Sub

''' <summary>
''' Align the control to the top of the given control
''' </summary>
''' <param name="controlName"></param>
''' <param name="dependentCtlName"></param>
Protected Sub AlignTops(ByVal controlName As String, ByVal dependentCtlName As String)
Dim depctl As Control = View.ControlTable(dependentCtlName)
Dim ctl As Control = View.ControlTable(controlName)
ctl.Top = depctl.Top
End Sub

''' <summary>
''' Adjust the controls to the max height of the group
''' </summary>
Protected Delegate Sub SetToMaxHeightDelegate(ByVal controls() As Control)
Protected Sub SetToMaxHeight(ByVal controls() As Control)

If CType(View, Control).InvokeRequired Then
CType(View, Control).Invoke(New SetToMaxHeightDelegate(AddressOf SetToMaxHeight), controls)
Else
' Every control takes the tallest height. Example: heights 20, 35 and 28 all
' become 35. An empty array changes nothing.
Dim maxHeight As Integer = 0
For Each ctl As Control In controls
	maxHeight = Math.Max(ctl.Height, maxHeight)
Next
For Each ctl As Control In controls
	ctl.Height = maxHeight
Next
End If
End Sub

''' <summary>
''' Adjust the controls to the max height of the group
''' </summary>
Protected Sub SetToMaxHeight(ByVal controlNames() As String)
Dim ctls As Control() = New Control(controlNames.Length - 1) {}
For i As Integer = 0 To (controlNames.Length - 1)
ctls(i) = View.ControlTable(controlNames(i))
Next
SetToMaxHeight(ctls)
End Sub

''' <summary>
''' Align the control to the top of the given control
''' </summary>
''' <param name="ctl"></param>
''' <param name="dependentCtl"></param>
Protected Sub AlignTops(ByVal ctl As Control, ByVal dependentCtl As Control)
If ctl IsNot Nothing AndAlso dependentCtl IsNot Nothing Then
ctl.Top = dependentCtl.Top
End If
End Sub

Protected Sub AlignBottoms(ByVal ctl As Control, ByVal dependentCtl As Control)
If ctl IsNot Nothing AndAlso dependentCtl IsNot Nothing Then
' Example: a dependent with Top 10 and Height 50 ends at 60, so a control of
' Height 20 gets Top 40.
ctl.Top = (dependentCtl.Top + dependentCtl.Height) - ctl.Height
End If
End Sub

Protected Sub AlignCenters(ByVal ctl As Control, ByVal dependentCtl As Control)
If ctl IsNot Nothing AndAlso dependentCtl IsNot Nothing Then
' Example: a dependent with Top 10 and Height 50 has its centre at 35. A control
' of Height 21 gives 24.5, which CInt rounds to even, so Top is 24.
ctl.Top = CInt((dependentCtl.Top + 0.5 * dependentCtl.Height) - ctl.Height * 0.5)
End If
End Sub

    ''' <summary>
    ''' Event for connecting left or right of a control, the "dependentCtl" is copied left or right and sized to the available space.
    ''' </summary>
    ''' <param name="controls"></param>
    ''' <param name="dependentCtl"></param>
    ''' <param name="gapSize"></param>
    Protected Delegate Sub SetLeftDelegate(ByVal controls() As Control, ByVal dependentCtl As Control, ByVal gapSize As Integer)
    Protected Delegate Sub SetTopDelegate(ByVal controls() As Control, ByVal dependentCtl As Control, ByVal gapSize As Integer)
    Protected Delegate Sub SetToMaxWidthDelegate(ByVal controls() As Control)

Public Delegate Sub AppConnectionCreatedEventHandler()
Public Delegate Sub AppConnectionDestroyedEventHandler()
Public Delegate Sub AppStyleNumberChangedEventHandler(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum)
Private Delegate Sub AutoScrollPositionDelegate(ByVal p As Point)
Public Delegate Sub BeforeViewUpdatedEventHandler()
Public Delegate Sub BeginInitUpdateAllControlsEventHandler()
Public Delegate Sub BeginRefreshElementAttributeEventHandler(ByVal ctl As INumericControl)
Public Delegate Sub BeginUpdateAllControlsEventHandler()

Public Enum ControlState As Integer
Ok = 0
[Error] = 1
Disabled = 2
End Enum

Public Delegate Sub ControlsUpdatedEventHandler(ByVal initializedState As Boolean)
Public Delegate Sub EndInitUpdateAllControlsEventHandler()
Public Delegate Sub EndUpdateAllControlsEventHandler()
Public Delegate Sub InitViewUpdatedEventHandler()
Public Delegate Sub InitializeObjEditorEventHandler()

''' <summary>
''' Values are bit flags and combine. DNP Or Modbus equals 3.
''' </summary>
<Flags()> _
Public Enum PrintFlags As Integer
None = 0
DNP = 1
Modbus = 2
ExcludeHeader = 4
DoNotPrintInProtectionMode = 8
UseEditable = 16
AdjustableFontSize = 32
DNP_BINARY_INPUT_MAPPING = 64
End Enum

Protected Delegate Sub RuleDelegate()
Protected Delegate Sub SetControlBackColorDelegate(ByVal ctl As Control, ByVal state As ControlState)
Protected Delegate Sub SetControlBackColorDelegate2(ByVal ctl As Control, ByVal color As Color)
Protected Delegate Sub SetControlValueDelegate(ByVal workObject As ScreenObjectCollection.ScreenObjectItem, ByVal ctl As Control)
Protected Delegate Sub SetCtlEnabledStateEventHandler(ByVal ctl As Control)
Protected Delegate Sub SetupDelegate(ByVal ctl As Control)
Protected Delegate Sub SetupResizingParentControlDelegate(ByVal ctl As Control, ByVal actualUpdateMethod As SetupDelegate)
Public Delegate Sub UpdateOtherControlEventHandler(ByVal ctl As Control)
Private Delegate Sub UpdateResizingContainerDelegate(ByVal ctl As Control, ByVal actualUpdateMethod As SetupDelegate)
Public Delegate Sub ViewUpdatedEventHandler()

    Private Function PerformFunctionDisableCheck() As Boolean

' When the function is disabled, the message is shown and all controls are disabled.
' Otherwise the controls are re-enabled only when the view reports that it hid the
' message.
If FunctionDisabledCheck() Then
DisplayFunctionDisabledMessage()
SetEnabledAllControls(False)
FunctionDisabled = True
Else
FunctionDisabled = False
If View.HideFunctionDisabledMessage() Then
	SetEnabledAllControls(True)
End If
End If

End Function

End Class
