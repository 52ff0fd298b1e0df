Namespace DeviceLoader

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class AddDeviceDialog
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddDeviceDialog))
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.uiAddress = New IPAddressControl()
            Me.uiDevice = New System.Windows.Forms.TextBox()
            Me.uiOK = New System.Windows.Forms.Button()
            Me.uiCancel = New System.Windows.Forms.Button()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.SuspendLayout()
            '
            'TableLayoutPanel1
            '
            resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
            Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.uiAddress, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.uiDevice, 1, 0)
            Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
            '
            'Label1
            '
            resources.ApplyResources(Me.Label1, "Label1")
            Me.Label1.Name = "Label1"
            '
            'Label2
            '
            resources.ApplyResources(Me.Label2, "Label2")
            Me.Label2.Name = "Label2"
            '
            'uiAddress
            '
            resources.ApplyResources(Me.uiAddress, "uiAddress")
            Me.uiAddress.Name = "uiAddress"
            '
            'uiDevice
            '
            resources.ApplyResources(Me.uiDevice, "uiDevice")
            Me.uiDevice.Name = "uiDevice"
            '
            'uiOK
            '
            resources.ApplyResources(Me.uiOK, "uiOK")
            Me.uiOK.Name = "uiOK"
            Me.uiOK.UseVisualStyleBackColor = True
            '
            'uiCancel
            '
            Me.uiCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            resources.ApplyResources(Me.uiCancel, "uiCancel")
            Me.uiCancel.Name = "uiCancel"
            Me.uiCancel.UseVisualStyleBackColor = True
            '
            'AddDeviceDialog
            '
            Me.AcceptButton = Me.uiOK
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.uiCancel
            Me.Controls.Add(Me.uiCancel)
            Me.Controls.Add(Me.uiOK)
            Me.Controls.Add(Me.TableLayoutPanel1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "AddDeviceDialog"
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents uiAddress As IPAddressControl
        Friend WithEvents uiDevice As System.Windows.Forms.TextBox
        Friend WithEvents uiOK As System.Windows.Forms.Button
        Friend WithEvents uiCancel As System.Windows.Forms.Button

    End Class

End Namespace
