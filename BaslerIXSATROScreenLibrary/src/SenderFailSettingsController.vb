' Sets up the sender-fail settings view after base initialization: it titles the view and shows or
' hides the voltage-sensing group according to the overridable ShowVoltageSensing flag. The same
' flag decides whether the two voltage-sensing controls print. Derived classes can enable or
' disable the coolant and oil-pressure groups together.
Imports Basler.IXSATRO.MainLibrary

Public Class SenderFailSettingsController
  Inherits BaseSettingsController

  Private _view As SenderFailSettingsView
  Protected _app As IApplication

  ''' <summary>
  ''' Derived controllers override this to drop voltage sensing from both display and printing.
  ''' </summary>
  Protected Overridable ReadOnly Property ShowVoltageSensing() As Boolean
    Get
      Return True
    End Get
  End Property
  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

    _view = CType(View, SenderFailSettingsView)
    _app = app

    'allow sdc 500/501 to override showvoltagesensing before parent initilized.
    MyBase.Initialize(app, viewNameSuffix, viewText)

    _view.uiTitle.Text = viewText
    _view.uiVSensingGroupBox.Visible = ShowVoltageSensing
    ' Moving the speed group to the hidden group's top leaves no gap.
    If ShowVoltageSensing = False Then
      _view.uiSpeedGroupBox.Top = _view.uiVSensingGroupBox.Top 'Lets not have any white space
    End If
  End Sub
  Public Overrides Function IsControlPrintable(ByVal ctl As System.Windows.Forms.Control) As Boolean

    ' These two controls print only when voltage sensing is shown; all others follow the base
    ' rule.
    If ctl Is _view.uiVoltSenseAlmConfig OrElse
       ctl Is _view.uiVoltSenseFailAlmActDly Then
      Return ShowVoltageSensing
    End If
    Return MyBase.IsControlPrintable(ctl)

  End Function
  Protected Sub UpdateAnalogSendersEnabledStatus(ByVal status As Boolean)
      _view.uiCoolantGroupBox.Enabled = status
      _view.uiOilPresGroupBox.Enabled = status
  End Sub
End Class
