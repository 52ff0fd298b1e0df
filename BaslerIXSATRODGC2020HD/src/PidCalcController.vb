' Initializes the PID calculation view through the base controller, then overwrites its record
' title with a localized heading followed by gain labels.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class PidCalcController
    Inherits BasePidCalcController

    Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The fixed runs of spaces lay out Kp, Ki, Kd, Td, Ka, T'do and Te as column headings.
        CType(MyBase.View, PidCalcView).uiRecordTitle.Text = MLString.ml_string(18288, "Generator Information") + "            " + "Kp      " + "Ki       " + "Kd      " + "Td    " + "Ka       " + "T'do   " + "Te"
    End Sub
End Class
