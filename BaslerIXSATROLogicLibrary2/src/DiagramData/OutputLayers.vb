' Bundles a diagram's four output layer views, physical, remote, LCR and 61850, so they travel as
' one object. The constructor and SetOutputLayers assign the same four fields in the same argument
' order, and SetOutputLayers lets an existing holder be repointed without replacing references to
' it. No argument is checked, so a view passed as Nothing comes back as Nothing.
Namespace DiagramData

Friend Class OutputLayers
    Private _61850OutputView As LogicLayerView
    Private _lcrOutputView As LogicLayerView
    Private _physicalOutputView As LogicLayerView
    Private _remoteOutputView As LogicLayerView

#Region " Properties "

    Public ReadOnly Property OutputView61850() As LogicLayerView
        Get
            Return _61850OutputView
        End Get
    End Property

    Public ReadOnly Property LCROutputView() As LogicLayerView
        Get
            Return _lcrOutputView
        End Get
    End Property

    Public ReadOnly Property PhysicalOutputView() As LogicLayerView
        Get
            Return _physicalOutputView
        End Get
    End Property

    Public ReadOnly Property RemoteOutputView() As LogicLayerView
        Get
            Return _remoteOutputView
        End Get
    End Property

#End Region
#Region " Construction "

    Public Sub New(ByVal physicalOutputView As LogicLayerView, ByVal remoteOutputView As LogicLayerView, ByVal lcrOutputView As LogicLayerView, ByVal outputView61850 As LogicLayerView)
        _physicalOutputView = physicalOutputView
        _remoteOutputView = remoteOutputView
        _lcrOutputView = lcrOutputView
        _61850OutputView = outputView61850
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' Takes its arguments in the constructor's order, physical first and 61850 last; swapping two
    ''' views of the same type compiles silently.
    ''' </summary>
    Public Sub SetOutputLayers(ByVal physicalOutputView As LogicLayerView, ByVal remoteOutputView As LogicLayerView, ByVal lcrOutputView As LogicLayerView, ByVal outputView61850 As LogicLayerView)
        _physicalOutputView = physicalOutputView
        _remoteOutputView = remoteOutputView
        _lcrOutputView = lcrOutputView
        _61850OutputView = outputView61850
    End Sub

#End Region
End Class
End Namespace
