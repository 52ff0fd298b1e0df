Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.ComponentModel.Design

''' <summary>
''' Smart-tag panel that exposes a BaslerResizingPanel's column settings in the designer.
''' </summary>
Public Class BaslerResizingPanelActionList
    Inherits SmartTagDesigners.SmartTagActionListBase

    Private m_Control As BaslerResizingPanel

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the component is not a BaslerResizingPanel.
    ''' </summary>
    Public Sub New(ByVal component As IComponent)

        MyBase.New(component)

        'Get a reference to the BaslerResizingPanel control
        m_Control = DirectCast(component, BaslerResizingPanel)

    End Sub

    'Create as many properties as you want to be available in the smart tag task list
    Public Property ColumnGapSize() As Integer
        Get
            ' Getters read the control directly. Setters pass the property name as a string, which
            ' must stay in step with the property names on BaslerResizingPanel.
            Return m_Control.ColumnGapSize
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "ColumnGapSize", value)
        End Set
    End Property

    Public Property ColumnNumber() As Integer
        Get
            Return m_Control.ColumnNumber
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "ColumnNumber", value)
        End Set
    End Property


    Public Property LeftMarginSize() As Integer
        Get
            Return m_Control.LeftMarginSize
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "LeftMarginSize", value)
        End Set
    End Property

    Public Property MinimumColumnWidth() As Integer
        Get
            Return m_Control.MinimumColumnWidth
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "MinimumColumnWidth", value)
        End Set
    End Property

    Public Property NumberofColumns() As Integer
        Get
            Return m_Control.NumberOfColumns
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "NumberofColumns", value)
        End Set
    End Property

    Public Property RightMarginSize() As Integer
        Get
            Return m_Control.RightMarginSize
        End Get
        Set(ByVal value As Integer)
            SetPropertyByName(m_Control, "RightMarginSize", value)
        End Set
    End Property

    ''' <summary>
    ''' The section name passed as the third argument repeats a header text exactly, for example
    ''' "Column Control Data". Keep both in step when renaming a header.
    ''' </summary>
    Public Overrides Sub AddActionItems()

        AddActionHeader("Main")

        'Each AddActionProperty call adds an acction to the task list
        'Each action appears in the section of the task list specified by the third parameter
        'Each action is a property on the control, the name comes from the first parameter
        'representing the property. The second parameter is a label that appears next to the 
        'property editing box in the task list.  The forth parameter is the tooltip text for the property.


        AddActionProperty("Name", "Name:", "Main", "Set the control name")


        AddActionHeader("Column Control Data")

        ' This is the panel's own column within its parent. The section below sets the columns it
        ' lays out for its children.
        AddActionProperty("ColumnNumber", "Column Number", "Column Control Data", "Set the column number this control will be displayed in.")


        AddActionHeader("Resizing Container Data")

        AddActionProperty("NumberofColumns", "Number of Columns", "Resizing Container Data", "Set to the number of columns this container will display.")

        AddActionProperty("MinimumColumnWidth", "Minimum Column Width", "Resizing Container Data", "Set to the minimum column width for each column.")

        AddActionProperty("LeftMarginSize", "Left Margin Size", "Resizing Container Data", "Set to the size of the left margin for each column.")

        AddActionProperty("ColumnGapSize", "Column Gap Size", "Resizing Container Data", "Set to the size of the gap between each column.")

        AddActionProperty("RightMarginSize", "Right Margin Size", "Resizing Container Data", "Set to the size of the right margin for each column.")

    End Sub
End Class
