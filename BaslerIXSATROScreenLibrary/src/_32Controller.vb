Imports System.Drawing
Imports ZedGraph
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

''' <summary>
''' Reverse power screen. Only the style check and the typed mode accessor are defined here.
''' </summary>
Public Class _32Controller
    Inherits ProtectionController

#Region " MEMBER VARIABLES "
    Private _ctApp As ICtApp
    Private _elementNumber As String
#End Region

#Region " ENUMERATIONS "

    ''' <summary>
    ''' Members follow the Mode combo order. An index with no member, such as -1, still casts to
    ''' an unnamed _32Mode value.
    ''' </summary>
    Protected Enum _32Mode
        Disable
        One_Of_Three
        Two_Of_Three
        Three_Of_Three
        Total
    End Enum

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum
#End Region

#Region "CONSTRUCTION AND INITIALIZATION"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initializes the Controller, unless a catestrophic error makes this screen's loading impossible.
    ''' </summary>
    ''' <param name="app">The application that the controller belongs to.</param>
    ''' <param name="viewNameSuffix">The suffix for the screen name/value for tracing and logging purposes.</param>
    ''' <param name="viewText">The text on the view (Tab).</param>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' "Reverse Power (1)" gives element number "1". Without parentheses it stays Nothing.
        Dim split As String() = viewText.Split("()".ToCharArray())

        If split.Length > 1 Then
            _elementNumber = split(1)
        End If
        _ctApp = CType(app, ICtApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "UE METHODS"
    ''' <summary>
    ''' Check whether a specific group of functions in the settings collection are disabled based on device style and/or ordering option.
    ''' </summary>
    ''' <remarks>
    ''' Don't access the App until the Initialize function is called, because the app isn't set until then (the controller is constructed first).
    ''' </remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Uses the Reverse_Power style entry for this element number.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.Reverse_Power, _elementNumber)
    End Function

    ''' <summary>
    ''' Get the currently selected index of the Mode control
    ''' </summary>
    Protected Overridable Function GetModeIndex() As _32Mode
        ' Derived screens can override this when their combo order differs.
        Return CType(GetSelectedIndex("Mode"), _32Mode)
    End Function

#End Region


End Class
