' Exposes a NumericTextBox's ColumnNumber to an action list built on SmartTagActionListBase. The
' getter reads the control held in m_Control, and the setter hands the name and value to
' SetPropertyByName.
Imports Basler.IXSATRO.CustomControls.SmartTagDesigners
Imports System.ComponentModel

Public Class NumericTextBoxActionList
    Inherits SmartTagActionListBase

    Private m_Control As NumericTextBox

    Public Sub New(ByVal component As IComponent)
        MyBase.New(component)

        m_Control = CType(component, NumericTextBox)
    End Sub

    Public Property ColumnNumber() As Integer
        Get
            Return m_Control.ColumnNumber
        End Get
        Set(ByVal value As Integer)
            ' The string "ColumnNumber" must match the control's property name exactly, because
            ' the value is set by name rather than assigned directly.
            SetPropertyByName(m_Control, "ColumnNumber", value)
        End Set
    End Property

    Public Overrides Sub AddActionItems()
        AddActionHeader("Main")
        AddActionProperty("Name", "Name:", "Main", "Set the control name")
        AddActionProperty("Text", "Text:", "Main", "Set the control text")

        AddActionHeader("Column Control Data")
        AddActionProperty("ColumnNumber", "Column Number", "Column Control Data", "Set the column number this control will be displayed in.")

    End Sub
End Class
