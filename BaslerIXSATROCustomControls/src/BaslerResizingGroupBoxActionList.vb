''' <summary>
''' Class for the smart tag actions for the BaslerResizingGroupBox
''' </summary>
''' <remarks></remarks>
Public Class BaslerResizingGroupBoxActionList
    Inherits SmartTagDesigners.SmartTagActionListBase

#Region " Members "
    ''' <summary>
    ''' The component the designer attached this list to, cast once. DirectCast throws
    ''' InvalidCastException if the component is any other type.
    ''' </summary>
    Private m_Control As BaslerResizingGroupBox
#End Region

#Region " Constructor "
    Public Sub New(ByVal component As System.ComponentModel.IComponent)
        MyBase.New(component)

        'set the member variables to the passed arguments
        m_Control = DirectCast(component, BaslerResizingGroupBox)
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' Getters read the control directly, while setters go through the base class's
    ''' SetPropertyByName using the property name as a string. Renaming a control property therefore
    ''' means changing the matching string here too.
    ''' </summary>
    Public Property ColumnGapSize() As Integer
        Get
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
#End Region

#Region " Overriden Methods "
    ''' <summary>
    ''' Builds the smart-tag entries in display order. Each header text is repeated as the category
    ''' argument of the properties added after it.
    ''' </summary>
    Public Overrides Sub AddActionItems()
        AddActionHeader("Main")
        AddActionProperty("Name", "Name:", "Main", "Set the control name")
        AddActionProperty("Text", "Text:", "Main", "Set the control text")
        AddActionHeader("Column Control Data")
        ' The box is offered both a column placement and container layout settings because it
        ' implements both IColumnControl and IResizingParentControl.
        AddActionProperty("ColumnNumber", "Column Number", "Column Control Data", _
                          "Set the column number this control will be displayed in.")
        AddActionHeader("Resizing Container Data")
        AddActionProperty("NumberofColumns", "Number of Columns", "Resizing Container Data", _
                          "Set to the number of columns this container will display.")
        AddActionProperty("MinimumColumnWidth", "Minimum Column Width", "Resizing Container Data", _
                          "Set to the minimum column width for each column.")
        AddActionProperty("LeftMarginSize", "Left Margin Size", "Resizing Container Data", _
                          "Set to the size of the left margin for each column.")
        AddActionProperty("ColumnGapSize", "Column Gap Size", "Resizing Container Data", _
                          "Set to the size of the gap between each column.")
        AddActionProperty("RightMarginSize", "Right Margin Size", "Resizing Container Data", _
                          "Set to the size of the right margin for each column.")
    End Sub
#End Region

End Class
