' Shows a report's print preview together with option check boxes that rebuild the report.
' RefreshReport runs on Load and after every option change, and it reads the report and protocol
' flags that ShowPreview stores, so ShowPreview must be called before the form loads.
Imports Basler.Utilities

Public Class SettingsPrintPreview
    Inherits PrintPreview

    Private _richPrinting As Report
    Private _dnpEnable As Boolean
    Private _modbusEnable As Boolean

    Sub New()
        InitializeComponent()
    End Sub

    Public Sub ShowPreview(ByVal printing As Report, ByVal dnpEnable As Boolean, ByVal modbusEnable As Boolean)
        _richPrinting = printing
        _dnpEnable = dnpEnable
        _modbusEnable = modbusEnable
        MyBase.ShowPreview(printing.PrintingSystem)
    End Sub

    Private Sub RefreshReport()
        uiIncludeDnp.Enabled = _dnpEnable
        uiIncludeModbus.Enabled = _modbusEnable
        If uiIncludeSettings.Checked Then
            uiExcludeDisabled.Enabled = True
        Else
            uiExcludeDisabled.Enabled = False
        End If
        ' Exclude-disabled is passed as True only while settings are also included, so a checked
        ' but greyed-out box has no effect; the first argument is always False here.
        _richPrinting.RefreshReport(False, uiIncludeSettings.Checked, uiExcludeDisabled.Checked AndAlso uiIncludeSettings.Checked,
                                    uiIncludeDnp.Checked, uiIncludeModbus.Checked)
    End Sub

    Private Sub reportOptions_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        uiExcludeDisabled.CheckedChanged, uiIncludeDnp.CheckedChanged, Me.Load, uiIncludeModbus.CheckedChanged,
        uiIncludeSettings.CheckedChanged
        RefreshReport()
    End Sub

End Class
