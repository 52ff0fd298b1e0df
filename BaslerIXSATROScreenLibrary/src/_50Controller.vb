Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Instantaneous overcurrent screen. Mode changes run the base enabling, then the CT Source
''' selection (for screens that have one) and the directional hook.
''' </summary>
Public Class _50Controller
    Inherits ProtectionController

#Region " ENUMERATIONS "
    ''' <summary>
    ''' Mode combo positions the screen tests: index 0 disables the element, index 7 measures
    ''' the ground (IG) current.
    ''' </summary>
    Protected Enum Modes
        Disable = 0
        IGT = 7
        ' BaslerIXSATROBE111's names (50 and 51 screens): Unknown is no selection (-1), the ground modes relabel Source IG1/IG2.
        Disabled = Disable
        _50Disabled = Disable
        Unknown = -1
        _50Disabled2 = Unknown
        _50DT_UG = IGT
        Neutral_Voltage_Polarizing = IGT
    End Enum

    Protected Enum CTSource
        CT1
        CT2
        ' BaslerIXSATROBE111's name for the second CT circuit.
        _51_2 = CT2
    End Enum
#End Region

#Region " MEMBER VARIABLES "
    Private Const CT_SOURCE As String = "Source"
    Private _elementNumber As String
#End Region

#Region " CONSTRUCTION AND INITIALIZATION "
    Public Sub New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' "Instantaneous Overcurrent (2)" gives element number "2".
        Dim split As String() = viewText.Split("()".ToCharArray())
        If split.Length > 1 Then
            _elementNumber = split(1)
        End If
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region " METHODS "
    ''' <summary>
    ''' Derived screens with a CT Source control return True so its state follows Mode.
    ''' </summary>
    Protected Overridable ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected ReadOnly Property ElementNumber() As String
        Get
            Return _elementNumber
        End Get
    End Property

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        If HasCTSourceControl Then
            UpdateCTSourceSelection()
        End If
        UpdateDirectionalControl()
    End Sub

    ''' <summary>
    ''' Source is selectable only while the element is enabled.
    ''' </summary>
    Protected Overridable Sub UpdateCTSourceSelection()
        If View.ControlTable.ContainsKey(CT_SOURCE) Then
            SetEnabled(CT_SOURCE, GetSelectedIndex("Mode") <> Modes.Disable)
        End If
    End Sub

    ''' <summary>
    ''' Hook for screens whose directional control depends on style or options.
    ''' </summary>
    Protected Overridable Sub UpdateDirectionalControl()
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionKind, _elementNumber)
    End Function

    Protected Overridable ReadOnly Property FunctionKind() As FunctionListEnum
        Get
            Return FunctionListEnum.F50
        End Get
    End Property
#End Region

End Class
