' An editor controller for motor RTD data that relies entirely on BaseEditController.
Imports Basler.IXSATRO.ScreenLibrary
Public Class MotorRTDDataEditController
    Inherits BaseEditController

End Class
