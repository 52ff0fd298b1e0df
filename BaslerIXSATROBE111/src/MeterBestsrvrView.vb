' Sets up a metering view on top of the shared base meter view, limiting where its window may dock
' and reporting its view kind as metering.
Imports Basler.IXSATRO.CustomControls

Public Class MeterBestsrvrView
    Inherits MainLibrary.BaseMeterView

    Protected Overrides Sub Init()

        ' The dock areas are OR-combined flags: floating, top, right, bottom and document docking
        ' are allowed, while left docking is not in the set.
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockTop _
                                                                    Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockRight Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom _
                                                                    Or WeifenLuo.WinFormsUI.Docking.DockAreas.Document
    End Sub


    Protected Overrides ReadOnly Property ViewType() As MainLibrary.BaseView.ViewTypeEnum
        Get
            Return MainLibrary.BaseView.ViewTypeEnum.Metering
        End Get
    End Property

End Class
