Imports Basler.TracerX
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

''' <summary>
''' Static helpers for window placement, control lists, fonts, text measuring and DPI.
''' </summary>
Public Class FormUtils
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Integer, ByVal bRevert As Integer) As Integer

    Private Declare Function RemoveMenu Lib "user32" (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Const SC_CLOSE As Integer = &HF060  ' from Winuser.h
    Private Const MF_BYCOMMAND As Integer = &H0 ' from Winuser.h

    Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.Utilities.FormUtils")

    ''' <summary>Removes the X button from the specified form itself</summary>
    ''' <param name="form"></param>
    ''' <remarks>Using this method disables the X button from the form screen.  
    ''' It does NOT disable the success of the Alt-F4 method
    ''' of closing the screen.  Use pOnViewClosing() in the form itself to accomplish that.</remarks>
    Public Shared Sub RemoveXButton(ByVal form As Form)
        ' Reading Handle creates the window if it does not exist yet. MF_BYCOMMAND makes SC_CLOSE
        ' a command id, not a menu position. Without user32 (Mono on X11) the close box goes with
        ' the control box.
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then form.ControlBox = False : Return
        RemoveMenu(GetSystemMenu(form.Handle.ToInt32, 0), SC_CLOSE, MF_BYCOMMAND)
    End Sub

    ''' <summary>Centers the child form in the owner form</summary>
    ''' <param name="child">Form to be centered</param>
    ''' <param name="owner">Form to center the child in</param>
    ''' <param name="centerInScreenOnly">True to ignore owner and use screen size only(for multi-monitors)</param>
    ''' <remarks>When the screen assumes a given resolution, centers the given screen
    ''' in the screen.  If the centered screen is off the current screen (i.e. not visible), the screen is set to (0, 0).  This can happen
    ''' if screen resolution is set to a high value and then the screen resolution changes to a smaller value</remarks>
    Public Shared Sub CenterChildFormInOwner(ByVal child As Form, ByVal owner As ContainerControl, Optional centerInScreenOnly As Boolean = False)
        If owner Is Nothing OrElse centerInScreenOnly Then
            ' Only StartPosition is set; it affects a form that has not been shown yet, and
            ' Location is not touched.
            child.StartPosition = FormStartPosition.CenterScreen
            Return
        End If
        Dim pos As Point

        ' Owner outer position plus half its client size, minus half the child's client size.
        ' Owner at (100,50) with client 800x600 and child client 200x100 gives (400,300).
        Dim xCoord As Integer = CInt(owner.Location.X + (owner.ClientSize.Width / 2) - (child.ClientSize.Width / 2))
        Dim yCoord As Integer = CInt(owner.Location.Y + (owner.ClientSize.Height / 2) - (child.ClientSize.Height / 2))

        Dim workingArea = Screen.FromControl(owner).WorkingArea
        Dim theCoord As New Point(xCoord, yCoord)

        ' Only the top-left point is tested, so a child that starts inside the working area is
        ' left even if it runs off its edge.
        If Not workingArea.Contains(theCoord) Then
            ' ...failsafe in case mdiform was set up in a screen whose res was larger
            ' ... than the primary screen (where mdiform is actually shown)
            xCoord = CInt(workingArea.Location.X + (workingArea.Width / 2) - (child.ClientSize.Width / 2))
            yCoord = CInt(workingArea.Location.Y + (workingArea.Height / 2) - (child.ClientSize.Height / 2))
        End If

        pos = New Point(xCoord, yCoord)

        child.Location = pos
    End Sub

    ''' <summary>Centers this form in the Desktop</summary>
    ''' <param name="theForm">The name of the form</param>
    ''' <remarks></remarks>
    Public Shared Sub CenterInDesktop(ByVal theForm As Form)
        If theForm IsNot Nothing Then
            Dim xCoord As Integer = 0
            Dim yCoord As Integer = 0

            Dim workArea As Rectangle = SystemInformation.WorkingArea
            ' Within 50 px of the working area the form is maximized instead: for 1920x1040, any
            ' width over 1870 or height over 990.
            If ((theForm.Width > (workArea.Width - 50)) Or (theForm.Height > (workArea.Height - 50))) Then
                theForm.WindowState = FormWindowState.Maximized
            Else

                xCoord = CInt(workArea.Width / 2 - theForm.ClientSize.Width / 2)
                yCoord = CInt(workArea.Height / 2 - theForm.ClientSize.Height / 2)
                theForm.Location = New Point(xCoord, yCoord)
            End If
        End If
    End Sub

    Public Shared Sub SetSize(ByVal theForm As Form, ByVal width As Integer, ByVal height As Integer)
        theForm.Size = New Size(width, height)
    End Sub

    ''' <summary>Gets all parent controls of the speicified type</summary>
    ''' <param name="ctrl">Parent control</param>
    ''' <param name="ctrlType">Control type or nothing for all controls</param>
    Public Shared Function GetParentControls(ctrl As Control, ctrlType As Type) As List(Of Control)
        ' At the first level a matching control's children are skipped. Under a non-matching
        ' control, matches at any depth are collected.
        Dim lst = New List(Of Control)
        pGetParentControls(ctrl, lst, ctrlType)
        Return lst
    End Function

    ''' <summary>Gets all child controls of the specified type</summary>
    ''' <param name="ctrl"></param>
    ''' <param name="ctrlType">Type of control or nothing for all controls</param>
    ''' <remarks>Gets all objects derived from ctrlType.</remarks>
    Public Shared Function GetAllControls(ctrl As Control, Optional ctrlType As Type = Nothing) As List(Of Control)
        ' Depth-first with each parent before its children; ctrl itself is not included.
        ' IsAssignableFrom also admits derived types.
        Dim lst = New List(Of Control)
        pGetAllControls(ctrl, lst, ctrlType)
        Return lst
    End Function

    Private Shared Sub pGetAllControls(ctrls As Control, lst As List(Of Control), Optional ctrlType As Type = Nothing)
        For Each ctrl As Control In ctrls.Controls
            If ctrlType Is Nothing Then
                lst.Add(ctrl)
                If ctrl.HasChildren Then
                    pGetAllControls(ctrl, lst, ctrlType)
                End If

            Else

                If ctrlType.IsAssignableFrom(ctrl.GetType()) Then
                    lst.Add(ctrl)
                End If
                If ctrl.HasChildren Then
                    pGetAllControls(ctrl, lst, ctrlType)
                End If


            End If
        Next
    End Sub

    Private Shared Sub pGetParentControls(ctrls As Control, lst As List(Of Control), ctrlType As Type)
        For Each ctrl As Control In ctrls.Controls
            If ctrlType Is Nothing Then
                lst.Add(ctrl)
                If ctrl.HasChildren Then
                    pGetAllControls(ctrl, lst, ctrlType)
                End If

            Else

                If (ctrlType.IsAssignableFrom(ctrl.GetType())) Then
                    lst.Add(ctrl)
                ElseIf (ctrl.HasChildren) Then
                    pGetAllControls(ctrl, lst, ctrlType)
                End If


            End If
        Next
    End Sub


    Public Shared Function GetConsoleFont() As Font
        ' 10 pt is not above the 10 pt threshold, so the result is 10 pt. Each call creates a new
        ' Font that the caller owns.
        Return GetFont(New Font("Lucida Console", 10), 10, 9.75F, 0.0!)
    End Function
    Public Shared Function GetNormalFont() As Font
        Return New Font("Microsoft Sans Serif", CType(8.25, Single), FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
    End Function
    Public Shared Function GetTitleFont() As Font
        ' 8.25 + 4 gives 12.25 pt; the meter font is 9.75 pt and the heading font 10.25 pt.
        Return GetFont(GetNormalFont, 4)
    End Function

    Public Shared Function GetMeterFont() As Font
        Return GetFont(GetNormalFont, 1.5)
    End Function
    Public Shared Function GetContainerFont() As Font
        Return GetHeadingFont()
    End Function

    Public Shared Function GetHeadingFont() As Font
        Return GetFont(GetNormalFont(), 2)
    End Function

    Private Shared Function GetFont(font As Font, thresholdSize As Single, limitSize As Single, addSize As Single) As Font
        If font.Size > thresholdSize Then
            Return New Font(font.FontFamily, limitSize)
        Else
            Return New Font(font.FontFamily, font.SizeInPoints + addSize)
        End If
    End Function

    Private Shared Function GetFont(font As Font, addSize As Single) As Font
        Return New Font(font.FontFamily, font.SizeInPoints + addSize)
    End Function

    ''' <summary>Gets the font maximum pixel width of a control</summary>
    ''' <param name="cbo">Control to get display information from.</param>
    Public Shared Function GetComoboBoxItemMaxWidth(ByVal cbo As ComboBox) As Integer
        Dim itemWidth As Integer
        Dim maxItemWidth As Integer = 0
        ' Every item must be a String or the loop throws InvalidCastException. With no items, or
        ' all measuring 0, the combo's own width is returned.
        For Each itm As String In cbo.Items
            itemWidth = TextRenderer.MeasureText(itm.ToString, cbo.Font).Width
            If itemWidth > maxItemWidth Then
                maxItemWidth = itemWidth
            End If
        Next

        If maxItemWidth = 0 Then
            Return cbo.Width
        Else
            Return maxItemWidth
        End If

    End Function

    ''' <summary>Enumerates all the controls in a form and sets the font
    ''' of labels and textboxes to the specified font</summary>
    ''' <param name="parent">The form on which to set the font</param>
    ''' <param name="Fnt">The name of the font to be used</param>
    Public Shared Sub SetGroupBoxChildrenFont(ByVal parent As Control, ByVal Fnt As Font)
        For Each ctl As Control In parent.Controls
            ' Direct children of a Form and every GroupBox keep their font, but recursion still
            ' enters them. In Form > GroupBox > Label, only the Label changes.
            If Not (TypeOf parent Is Form OrElse _
                 TypeOf ctl Is GroupBox) Then
                ctl.Font = Fnt
            End If

            If ctl.HasChildren Then
                ' Recurse into the control.
                SetGroupBoxChildrenFont(ctl, Fnt)
            End If
        Next
    End Sub

    ''' <summary>Measures the width of the specified text for the specified control</summary>
    ''' <param name="ctl"></param>
    ''' <param name="txt"></param>
    ''' <remarks>Return value is in pixels (same as ctl.Size.Width)</remarks>
    Public Shared Function MeasureTextWidth(ByVal ctl As Control, ByVal txt As String) As Integer
        Return TextRenderer.MeasureText(txt, ctl.Font).Width
    End Function

    Public Shared Function MeasureTextHeight(ByVal ctl As Control, ByVal txt As String) As Integer
        Return TextRenderer.MeasureText(txt, ctl.Font).Height
    End Function

    ''' <summary>Gets the current screen DPI scale factor</summary>
    ''' <remarks>Multiply any custom drawn sizes by this factor to be
    ''' correct relative to screen DPI setting</remarks>
    Public Shared Function GetScreenDPIScaleFactor(ctl As Control) As Single
        ' Computed once per process from the first control passed; later DPI changes are not
        ' picked up. 96 DPI gives 1.0 and 120 DPI gives 1.25.
        If _CachedScaleFactor < 0 Then
            Using g = ctl.CreateGraphics
                _CachedScaleFactor = g.DpiX / 96.0F
            End Using
        End If
        Return _CachedScaleFactor
    End Function
    Private Shared _CachedScaleFactor As Single = -1

    ''' <summary>Helper function used to disable grpBox captions from being selected </summary>
    Public Shared Function WndProcCaptureMouse(ByRef m As System.Windows.Forms.Message, ByVal Capture As Boolean) As Boolean
        ' Only a message with code &H84 is changed, and only when Capture is False. m is ByRef, so
        ' the caller's message carries the new Result.
        If Not (Capture) AndAlso m.Msg = &H84 Then
            m.Result = New IntPtr(-1)
        End If
    End Function
    ''' <summary>Adjusts the space width of a control to account for additional text length after a DPI scale change.</summary>
    ''' <param name="ctl">Control </param>
    ''' <remarks>Currently on GroupBox control is suported for append.</remarks>
    Public Shared Function GetGroupBoxTitleWidth(ByVal ctl As Control) As Integer
        If TypeOf ctl Is GroupBox Then
            ' The 18 px allowance scales with DPI: at 120 DPI, 22.5 rounds to even and gives 22.
            Return MeasureTextWidth(ctl, ctl.Text) + CInt((GetScreenDPIScaleFactor(ctl) * 18))
        Else
            Return ctl.Width
        End If

    End Function
    ''' <summary>Initializes the CreateHandle() method of the form and it children. </summary>
    ''' <param name="view">Form to create the window handles for.</param>
    ''' <remarks>Must be A WindowsForm Object.  All forms hide from view must have 
    ''' it's handles pre-initialized or the mainwindow will lose focus and will leave the screen when changing to 
    ''' any screen preset. This call also pre-allocates handles for thread based marshalling on child controls </remarks>
    <MethodImpl(MethodImplOptions.NoOptimization)>
    Public Shared Function CreateWindowHandles(view As Form) As Boolean
        Dim ctl As Control = DirectCast(view, Control)
        Dim frmHandle As IntPtr = ctl.Handle 'Create the parent Handle
        ' Passing Nothing collects every descendant, so nested controls get handles too.
        Dim ctlList As List(Of Control) = GetAllControls(ctl, Nothing) 'Get All Control in view.
        ' Reading Handle forces window creation; NoOptimization keeps these reads even though the
        ' values are discarded.
        For Each c As Control In ctlList 'Create handles for each control.
            Dim hndl As IntPtr = c.Handle
        Next
        ' True means the form handle is zero, so False is the normal result.
        Return frmHandle = IntPtr.Zero
    End Function

End Class
