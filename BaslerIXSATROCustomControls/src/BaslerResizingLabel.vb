Option Explicit On
Option Strict On
Option Infer Off

Imports Basler.IXSATRO.CustomControls.SmartTagDesigners

''' <summary>
''' Attaches the smart-tag designer that shows BaslerResizingLabelActionList for this label.
''' </summary>
<System.ComponentModel.Designer(GetType(SmartTagScrollableControlDesigner(Of BaslerResizingLabelActionList)))> _
Public Class BaslerResizingLabel
    Inherits BaslerLabel
    Implements IColumnControl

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

    ''' Implementation of IColumnControl.NeedsSpaceForErrorProvider.
    ''' Returns False indicating the iColumn control does not need between it and
    ''' the next control except for the configured column spacing
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' False means the column layout leaves only the configured column spacing after this
            ' label.
            Return False
        End Get
    End Property

#End Region 'IColumnControl Implementation

#Region "New"

    ''' <summary>
    ''' Basler resizing label control.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region 'New

End Class

''' <summary>
''' Smart-tag panel for BaslerResizingLabel, offering Name, Text and ColumnNumber.
''' </summary>
Public Class BaslerResizingLabelActionList
    Inherits SmartTagActionListBase

    Private m_Control As BaslerResizingLabel

    Public Sub New(ByVal component As System.ComponentModel.IComponent)
        MyBase.New(component)
        ' DirectCast throws if the component is not a BaslerResizingLabel; the Designer attribute
        ' above links this list only to that type.
        m_Control = DirectCast(component, BaslerResizingLabel)
    End Sub

    Public Property ColumnNumber() As Integer
        Get
            Return m_Control.ColumnNumber
        End Get
        Set(ByVal Value As Integer)
            ' The setter goes through the base helper using the property name as a string, so that
            ' string must match the property name exactly.
            SetPropertyByName(m_Control, "ColumnNumber", Value)
        End Set
    End Property

    Public Overrides Sub AddActionItems()
        'Call our base class to add boiler-plate items
        AddActionHeader("Main")
        ' The first argument names the property and the third must match a header added by
        ' AddActionHeader, so renaming either one means updating these strings.
        AddActionProperty("Name", "Name:", "Main", "Set the control name")
        AddActionProperty("Text", "Text:", "Main", "Set the control text")

        AddActionHeader("Column Control Data")
        AddActionProperty("ColumnNumber", "Column Number", "Column Control Data", "Set the column number this control will be displayed in.")
    End Sub

End Class
