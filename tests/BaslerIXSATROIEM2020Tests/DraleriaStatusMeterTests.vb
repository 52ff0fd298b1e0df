Imports Basler.IXSATRO.CustomControls

''' <summary>The DRALERIA status screens (metering tree 24, 25): the ECU's oil pressure texts in the regional format.</summary>
Public Class DraleriaStatusMeterTests

    ''' <summary>
    ''' Both screens show the ECU's text reading (the limit on the status screen, the engine's pressure on the engine
    ''' status screen) with its "." turned into the user's decimal separator after each update.
    ''' </summary>
    <Fact>
    Public Sub StatusAndEngineStatus_ShowTheOilPressureWithTheRegionalDecimalSeparator()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            Try
                domain.SaveSetting("draleriaStatusGroup.limitsOilPressure", "6.5 bar", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                domain.SaveSetting("ecuMeterGroup.oilPressure", "3.4 bar", SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Dim meters As New List(Of BaseMeterController)
                For Each item In domain.Dac.MeteringTreeView.Values.Where(Function(t) t.TreeAddress = "24" OrElse t.TreeAddress = "25").OrderBy(Function(t) t.TreeAddress)
                    Dim controller = DirectCast(domain.CreateController(item.ControllerName, TreeViewCollection.TreeViewLoadType.Metering), BaseMeterController)
                    controller.Initialize(domain, item.ViewNameSuffix, item.TreeNodeName, item.ViewName, item.ControllerName)
                    DirectCast(controller.View, Form).Show()
                    meters.Add(controller)
                Next
                Pump()
                Assert.IsType(Of MeterDraleriaStatusController)(meters(0))
                Assert.IsType(Of MeterDraleriaEngStatusController)(meters(1))
                Dim shown = Function() {Find(Of BaslerMeterValue)(meters(0), "LimitsOilPressure").Value, Find(Of BaslerMeterValue)(meters(1), "EngineStatusOilPressure").Value}
                Assert.Equal({"6.5 bar", "3.4 bar"}, shown())
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                meters.ForEach(Sub(m) m.UpdateViewControls())
                Assert.Equal({"6,5 bar", "3,4 bar"}, shown())
                meters.ForEach(Sub(m) DirectCast(m.View, Form).Close())
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
        End Using
    End Sub

End Class
