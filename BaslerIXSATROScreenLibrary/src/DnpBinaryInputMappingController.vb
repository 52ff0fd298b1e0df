Imports Basler.IXSATRO.DataLibrary.Dnp
Imports Basler.IXSATRO.MainLibrary
Imports System.Windows.Forms

Public Class DnpBinaryInputMappingController
    Inherits DnpMappingController

#Region "Member Variables"

    ''' <summary>
    ''' Built by Initialize from DnpRules.DnpObject.BinaryInputs and handed to the base class as
    ''' DefaultMappingItemValues.
    ''' </summary>
    Private _defaultMappingItemValues As New List(Of DnpItem)
    Private _dnpApp As MainLibrary.IDnpApp = Nothing

#End Region

#Region "Properties"

    Protected Overrides ReadOnly Property DefaultMappingItemValues() As List(Of DataLibrary.Dnp.DnpItem)
        Get
            Return _defaultMappingItemValues
        End Get
    End Property

    Protected Overrides ReadOnly Property MappingType() As Basler.IXSATRO.DataLibrary.Dnp.DnpMappingTypes
        Get
            Return DataLibrary.Dnp.DnpMappingTypes.BinaryInputMapping
        End Get
    End Property

    Protected Overrides ReadOnly Property ActiveNumOfPoints() As Integer
        Get
            ' CInt throws if the setting cannot be converted. Destination positions at or
            ' above this count load as reserved [EMPTY] slots.
            Return CInt(Me.App.GetSettingValue("DNPNumberOfActiveBIPoints"))
        End Get
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Called from the base Initialize after DnpRules is set. Clearing first keeps a second
    ''' call from appending every point twice.
    ''' </summary>
    Protected Overrides Sub Initialize()
        ' Set the Binary items
        _defaultMappingItemValues.Clear()
        Dim binaryItem As BinaryItem

        ' Points are read by consecutive index 0 to Count - 1, so position i in the default
        ' list is the point at index i.
        For i As Integer = 0 To DnpRules.DnpObject.BinaryInputs.Values.Count - 1
            binaryItem = CType(DnpRules.DnpObject.BinaryInputs(i), BinaryItem)
            Dim label As String = String.Empty
            ' If there is a custom label in the settings, set the description to it.
            If GetCustomLabel(binaryItem.BPI, label) Then
                binaryItem.UpdateDescription(label)
            End If
            _defaultMappingItemValues.Add(CType(DnpRules.DnpObject.BinaryInputs(i), DnpItem))

        Next
    End Sub

    ''' <summary>
    ''' Get the users custom labels for this descriptions from the settings.
    ''' These can be updated in the label editor.
    ''' </summary>
    Protected Overrides Function RefreshControls() As Boolean
        ' Set the Binary items
        Dim binaryItem As BinaryItem

        For i As Integer = 0 To DnpRules.DnpObject.BinaryInputs.Values.Count - 1
            binaryItem = CType(DnpRules.DnpObject.BinaryInputs(i), BinaryItem)
            Dim label As String = String.Empty
            ' If there is a custom label in the settings, set the description to it.
            If GetCustomLabel(binaryItem.BPI, label) Then
                binaryItem.UpdateDescription(label)
            End If
        Next
    End Function

    ''' <summary>
    ''' Virtual function to be used by protected controllers.  
    ''' Gets the label for a point from the settings.
    ''' </summary>
    ''' <param name="bpi">Point ID to get custom label for</param>
    ''' <param name="label">Label (out parameter)</param>
    ''' <returns>True if label found, false if not</returns>
    ''' <remarks>These can be updated in the label editor.</remarks>
    Protected Overridable Function GetCustomLabel(ByVal bpi As Integer, ByRef label As String) As Boolean
        ' The base version finds no label, so descriptions stay as they are unless a derived
        ' controller overrides this.
        Return False
    End Function

    ''' <summary>
    ''' _dnpApp is set in the AutoGenControlsAdded handler; this must not run before that
    ''' handler.
    ''' </summary>
    Private Sub CheckStyleNumber()

        ' Dont need to disable all controls in fault data, they are set to false for both settings and mapping
        If Not _dnpApp.DnpEnableByStyleNumber Then
            SetEnabledAllControls(False)
        Else
            SetEnabledAllControls(True)
        End If


    End Sub

#End Region

#Region "Protected Functions"


    Protected Overrides Sub Custom_InitViewControls()

        ' The base call sets the generic "DNP Points" labels first; the binary-specific texts
        ' below replace them, so the order matters.
        MyBase.Custom_InitViewControls()

        With _view
            CType(.uiSourceListLabel, Label).Text = MLString.ml_string(1215, "Binary Points")
            CType(.uiDestinationListLabel, Label).Text = MLString.ml_string(1216, "Binary User Map")
        End With

    End Sub

#End Region

#Region "Event Methods"
    Private Sub DnpBinaryInputMappingController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        _dnpApp = CType(Me.App, MainLibrary.IDnpApp)
    End Sub

    Private Sub DnpBinaryInputMappingController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        CheckStyleNumber()
    End Sub

    Public Overrides Function GetPrintFlags() As BaseController.PrintFlags

        Return PrintFlags.DNP_BINARY_INPUT_MAPPING

    End Function
#End Region

End Class
