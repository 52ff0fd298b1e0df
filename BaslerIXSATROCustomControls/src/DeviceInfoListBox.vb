Imports System.Windows.Forms
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' A MultiColumn ListBox that allows for one to create a column with text and a column with a CC value.
''' </summary>
''' <remarks></remarks>
Public Class DeviceInfoListBox
    Inherits BaslerListBox

#Region " Public Methods "

    ''' <summary>
    ''' Add an item to the ListBox.
    ''' </summary>
    ''' <param name="displayString">The text to be displayed in the ListBox.</param>
    ''' <param name="CCValue">The CC (Catalog Coding) value associated with the added item.</param>
    ''' <param name="fromUpgradeFile"> If true, the item being added is meant just to display what the firmware is
    ''' currently upgraded to. Only a user can not select this item, it is just for display.</param>
    ''' <remarks></remarks>
    Public Sub AddDeviceRange(ByVal displayString As String, ByVal CCValue As String, ByVal fromUpgradeFile As Boolean)
        ' _data and the list items are both appended in the same order, so a list index is also an
        ' index into _data. Adding to MyBase.Items anywhere else breaks GetSelectedRange.
        _data.Add(displayString, CCValue, fromUpgradeFile)

        MyBase.Items.Add(displayString)
    End Sub
    ''' <summary>
    ''' Returns the DeviceInfoListItem that is currently selected in the ListBox.
    ''' </summary>
    ''' <returns>The DeviceInfoListItem that contains the selected item's CC value and its text.</returns>
    ''' <exception cref="Exception">An Exception is thrown if no item is currently selected.</exception>
    ''' <remarks></remarks>
    Public Function GetSelectedRange() As DeviceRangeInfoCollection.DeviceRangeInfoItem
        ' With no selection (-1) this throws rather than returning Nothing.
        If MyBase.SelectedIndex >= 0 Then
            Return _data.Item(MyBase.SelectedIndex)
        Else
            Throw New Exception(MLString.ml_string(20, "No item is selected"))
        End If
    End Function

#End Region

#Region " Private Fields "

    ''' <summary>
    ''' Holds the range details in step with the list items, one entry per item.
    ''' </summary>
    Private ReadOnly _data As New DeviceRangeInfoCollection

#End Region

End Class
