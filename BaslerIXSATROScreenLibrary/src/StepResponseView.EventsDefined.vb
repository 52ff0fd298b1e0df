Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.AutoGen
Imports Basler.IXSATRO.MainLibrary
Imports DevExpress.XtraEditors
Imports Basler.IXSATRO.DataLibrary
Imports Commands = Basler.IXSATRO.AutoGen.Commands

Friend Partial Class StepResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

#Region "Events Defined"

#End Region

End Class
