Option Explicit On
Option Strict On
Option Infer Off

Imports System.Drawing

Public Class BaslerSpacer
    Inherits Label
    Implements IColumnControl

#Region " Vars "
    ''' <summary>
    ''' An empty name means the spacer has no dependency and keeps whatever size it was given.
    ''' </summary>
    Dim _depCtrl As String = String.Empty
    Dim _depType As SpacerDependencyType = SpacerDependencyType.Height
    Dim _depMult As Int32 = 1
    Dim _space As Int32 = 0
    ''' <summary>
    ''' Set on the first handle creation so the automatic resize runs only once.
    ''' </summary>
    Dim _init As Boolean = False
#End Region

    ''' <summary>
    ''' Basler Spacer Control
    ''' </summary>
    ''' <remarks>Spacing control to be used to create space in forms and adjust between spreadsheet cells.
    ''' By default, the spacer will dynamically inherit it's height or width based on the height or width of a 
    ''' control on the parent form. If the spacer is not set to inherit an objects properties, the control will 
    ''' behave like a basic label control.
    ''' </remarks>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        AutoSize = False
        Text = " "
    End Sub

#Region " Properties "
    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Enter the control name that will be used to calculate the spacers height and/or width")> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property DependencyControlName() As String
        Get
            Return _depCtrl
        End Get
        Set(ByVal value As String)
            _depCtrl = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Controls the height and/or width of the control based on another control")> _
    <System.ComponentModel.DefaultValue(GetType(SpacerDependencyType), "Height")> _
    Public Property DependencyType() As SpacerDependencyType
        Get
            Return _depType
        End Get
        Set(ByVal value As SpacerDependencyType)
            _depType = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Multiplies the dependency width or height by the multiplier")> _
    <System.ComponentModel.DefaultValue(1)> _
    Public Property DependencyMultiplier() As Int32
        Get
            Return _depMult
        End Get
        Set(ByVal value As Int32)
            _depMult = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.Description("Spacing that is used in the spacing calculation")> _
    <System.ComponentModel.DefaultValue(0)> _
    Public Property Spacing() As Int32
        Get
            Return _space
        End Get
        Set(ByVal value As Int32)
            _space = value
        End Set
    End Property
#End Region

    Public Sub ResizeSpacer()
        Dim w As Int32 = 0
        Dim h As Int32 = 0
        ' A multiplier of 0 or less, an empty control name, or a name not found on the form leaves
        ' the size unchanged.
        If _depMult > 0 Then
            Dim ctl As Control = GetDependency()
            If ctl IsNot Nothing Then
                ' Width 50, both margins 3, multiplier 2 and spacing 4 give (50+3+3)*2 + 4*1 =
                ' 116.
                w = (((ctl.Width + ctl.Margin.Right) + ctl.Margin.Left) * _depMult) + (_space * (_depMult - 1))
                If IgnoreFirstMargin() Then
                    ' The first copy leaves out the top margin. Height 20, top and bottom margins
                    ' 3, multiplier 2 and spacing 4 give 23 + 26 + 4 = 53, instead of 56 from the
                    ' other branch.
                    h = ((ctl.Height + ctl.Margin.Bottom) + ((ctl.Height + ctl.Margin.Bottom) + ctl.Margin.Top) * (_depMult - 1)) + (_space * (_depMult - 1))
                Else
                    h = (((ctl.Height + ctl.Margin.Bottom) + ctl.Margin.Top) * _depMult) + (_space * (_depMult - 1))
                End If

                ' Both sizes are calculated, but only the ones chosen by DependencyType are
                ' applied.
                Select Case _depType
                    Case SpacerDependencyType.Width : Width = w
                    Case SpacerDependencyType.Height : Me.Height = h
                    Case SpacerDependencyType.Both : Width = w : Me.Height = h
                End Select
            End If
        End If
    End Sub

    'R8861:    BaslerSpacer defaults to the first margin of it's parent. If the dependency control is placed in the same container
    ' as the baslerspacer...use the dependency control's margin instead of the parent's margin
    Private Function IgnoreFirstMargin() As Boolean
        Dim ctl As Control = GetDependency()
        If ctl Is Nothing Then Return False
        ' Parents are compared by Name, not by reference.
        If ctl.Parent.Name <> Me.Parent.Name Then Return False

        If (TypeOf Me.Parent Is IColumnContainer) Then
            ' Returns True only inside an IColumnContainer when both controls share a Top at the
            ' top of the parent's display area; every other path returns False.
            If ctl.Top = Me.Top And Me.Top = Me.Parent.DisplayRectangle.Top Then Return True
        End If
    End Function

    Private Function GetDependency() As Control
        If String.IsNullOrEmpty(_depCtrl) = True Then Return Nothing
        ' The lookup is limited to the nearest Form above the spacer; without one, no dependency
        ' is found.
        Dim Frm As Form = GetParentForm(Me)
        If Frm Is Nothing Then Return Nothing
        ' Find searches the whole form recursively; if several controls share the name, the first
        ' match is used.
        Dim Ctls() As Control = Frm.Controls.Find(_depCtrl, True)
        If Ctls.Length = 0 Then Return Nothing
        Return Ctls(0)
    End Function

    ''' <summary>
    ''' Runs on HandleCreated, not on a form Load. Later size changes of the dependency control are
    ''' not followed unless ResizeSpacer is called again.
    ''' </summary>
    Protected Sub OnLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
        If _init = False Then
            _init = True
            ResizeSpacer()
        End If
    End Sub

    Protected Function GetParentForm(ByVal ctl As Control) As Form
        If ctl.Parent Is Nothing Then Return Nothing
        ' Stops at the nearest Form ancestor, so a form nested inside another is returned instead
        ' of the outer one.
        If TypeOf ctl.Parent Is Form Then Return CType(ctl.Parent, Form)
        Return GetParentForm(ctl.Parent)
    End Function

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        ' The dashed outline is drawn only in design mode, so a blank spacer can still be seen and
        ' selected in the designer.
        If Me.DesignMode Then
            ' One pixel is taken off the width and height so the right and bottom edges stay
            ' inside the client area.
            Dim Rc As Rectangle = New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
            Using p As Pen = New Pen(Color.DodgerBlue, 1.0F)
                p.DashStyle = Drawing2D.DashStyle.DashDotDot
                e.Graphics.DrawRectangle(p, Rc)
            End Using
        End If
    End Sub

#Region "IColumnControl Implementation"

    Private _columnNumber As Integer = 1
    ''' Implementation of the IColumnControl.ColumnNumber property.
    ''' Gets or sets the index of the column that the control
    ''' will be placed in.
    <System.ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(1)> _
    <System.ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Zero and negative values are clamped to 1, so column numbers are always 1 or more.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    'alignment should be left default
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    ''' Gets or sets the alignment of the column that the control
    ''' will be placed in.
    <System.ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    ''' Implementation of IColumnControl.NeedsSpaceForErrorProvider
    ''' Returns False indicating the iColumn control does not need between it and 
    ''' the next control except for the configured column spacing
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property

#End Region 'IColumnControl Implementation
End Class
