''' <summary>
''' Reports the redundant Ethernet configuration page as disabled when the device style excludes
''' REConfig, and then shows the disabled-by-style message.
''' </summary>
Public Class RedundantEthernetController
    Inherits AppController
#Region " Constructor "

#End Region

#Region "Public Functions"
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.GetDisabledByStyleMessage)
    End Sub
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.REConfig, "")
    End Function
#End Region

End Class
