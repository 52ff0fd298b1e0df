''' <summary>
''' Disables this view with a fixed hardware message unless IDGC2020's default indexed value for the
''' Working settings equals 3. When it does equal 3, the base class check decides.
''' </summary>
Public Class RS232Controller
    Inherits AppController

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Me.View.ShowFunctionDisabledMessage("This function is disabled by the current hardware configuration.", String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'If set to 3 then the comm card is installed
        If Not CType(Me.App, IDGC2020)(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Working) = 3 Then
            Return True
        Else
            Return MyBase.FunctionDisabledCheck()
        End If
    End Function

End Class
