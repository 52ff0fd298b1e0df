' Surfaces a NumericTextBoxAndLabel's ColumnNumber and Description as properties of an action list
' built on SmartTagActionListBase. The constructor casts the component once into a field, and both
' properties read directly from it. Their setters instead pass the value to the base class's
' SetPropertyByName by property name. AddActionItems groups the entries under a "Main" header and
' a "Column Control Data" header.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports Basler.IXSATRO.CustomControls.SmartTagDesigners

Namespace DesignerActionLists
    Public Class NumericTextBoxAndLabelActionList
        Inherits SmartTagActionListBase

        Private userControl As NumericTextBoxAndLabel

        Public Sub New(ByVal component As IComponent)
            MyBase.New(component)

            ' CType throws InvalidCastException when the component is not a
            ' NumericTextBoxAndLabel, so this list can only be created for that control.
            userControl = CType(component, NumericTextBoxAndLabel)
        End Sub

        Public Property ColumnNumber() As Integer
            Get
                Return CType(userControl, NumericTextBoxAndLabel).ColumnNumber
            End Get

            Set(value As Integer)
                SetPropertyByName(CType(userControl, NumericTextBoxAndLabel), "ColumnNumber", value)
            End Set
        End Property

        Public Property Description() As String
            Get
                Return CType(userControl, NumericTextBoxAndLabel).Description

            End Get

            Set(value As String)
                SetPropertyByName(userControl, "Description", value)

            End Set
        End Property


        Public Overrides Sub AddActionItems()
            AddActionHeader("Main")
            AddActionProperty("Name", "Name:", "Main", "Set the control name")
            AddActionProperty("Description", "Description:", "Main", "Set the control description")
            AddActionProperty("Text", "Text:", "Main", "Set the control text")

            AddActionHeader("Column Control Data")
            AddActionProperty("ColumnNumber", "Column Number", "Column Control Data", "Set the column number this control will be displayed in.")
        End Sub

    End Class
End Namespace
