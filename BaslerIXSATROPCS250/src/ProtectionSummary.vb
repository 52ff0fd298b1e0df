Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ProtectionSummary
   Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region " Windows Form Designer generated code "

   ''' <summary>
   ''' Every control field below stays Nothing until InitializeComponent runs. Any code added to
   ''' this constructor that touches a control must come after that call.
   ''' </summary>
   Public Sub New()
      ' The base view's constructor runs first, while all the control fields are still Nothing, so
      ' nothing it calls can reach them yet.
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()
   End Sub
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
