' After the view's initial update, aligns the tops of SoftStartSecondary and SoftStartPrimary,
' passing the secondary control first.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class StartupController
    Inherits AppController
#Region "Initialization/Dispose Functions"

  Public Sub New()
    MyBase.New()
  End Sub

#End Region

#Region "Overrides"
    Protected Sub Me_InitViewUpdate() Handles Me.InitViewUpdated
        Dim lowControl As Control = View.ControlTable("SoftStartPrimary")
        Dim highControl As Control = View.ControlTable("SoftStartSecondary")
        AlignTops(highControl, lowControl)
    End Sub
#End Region

End Class
