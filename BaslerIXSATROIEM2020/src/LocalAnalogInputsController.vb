' Lists the input range control names and reports the function disabled when element 9 of the
' compare style number is "N".
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class LocalAnalogInputsController
    Inherits AppController

    Public ReadOnly Property CurrentControls() As String()
        Get
            Return New String() {"InputRangeMin", "InputRangeMax"}
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Compare)(9) = "N"
    End Function
End Class
