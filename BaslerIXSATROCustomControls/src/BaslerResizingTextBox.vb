Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' Text box for column layouts: the column number is at least 1, alignment defaults to Left, and no
''' error-provider gap is reserved.
''' </summary>
Public Class BaslerResizingTextBox
    Inherits BaslerTextBox
    Implements IColumnControl

#Region "New"

    ''' <summary>
    ''' Basler resizing text box control.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region 'New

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
            ' text box.
            Return False
        End Get
    End Property

#End Region 'IColumnControl Implementation

End Class
