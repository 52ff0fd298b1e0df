<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertificateView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CertificateView))
		Me.label14 = New System.Windows.Forms.Label()
		Me.uiAltNames = New System.Windows.Forms.TextBox()
		Me.label12 = New System.Windows.Forms.Label()
		Me.uiConfirm = New System.Windows.Forms.TextBox()
		Me.label13 = New System.Windows.Forms.Label()
		Me.uiPassword = New System.Windows.Forms.TextBox()
		Me.uiC = New System.Windows.Forms.ComboBox()
		Me.uiEmaillbl = New System.Windows.Forms.Label()
		Me.uiEmail = New System.Windows.Forms.TextBox()
		Me.uiTo = New System.Windows.Forms.DateTimePicker()
		Me.label11 = New System.Windows.Forms.Label()
		Me.uiFrom = New System.Windows.Forms.DateTimePicker()
		Me.label10 = New System.Windows.Forms.Label()
		Me.label9 = New System.Windows.Forms.Label()
		Me.label8 = New System.Windows.Forms.Label()
		Me.uiCN = New System.Windows.Forms.TextBox()
		Me.label7 = New System.Windows.Forms.Label()
		Me.uiOU = New System.Windows.Forms.TextBox()
		Me.label6 = New System.Windows.Forms.Label()
		Me.uiO = New System.Windows.Forms.TextBox()
		Me.label5 = New System.Windows.Forms.Label()
		Me.uiL = New System.Windows.Forms.TextBox()
		Me.label4 = New System.Windows.Forms.Label()
		Me.uiST = New System.Windows.Forms.TextBox()
		Me.label3 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.label1 = New System.Windows.Forms.Label()
		Me.uiSave = New System.Windows.Forms.Button()
		Me.uiCancel = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'label14
		'
		resources.ApplyResources(Me.label14, "label14")
		Me.label14.Name = "label14"
		'
		'uiAltNames
		'
		resources.ApplyResources(Me.uiAltNames, "uiAltNames")
		Me.uiAltNames.Name = "uiAltNames"
		'
		'label12
		'
		resources.ApplyResources(Me.label12, "label12")
		Me.label12.Name = "label12"
		'
		'uiConfirm
		'
		resources.ApplyResources(Me.uiConfirm, "uiConfirm")
		Me.uiConfirm.Name = "uiConfirm"
		'
		'label13
		'
		resources.ApplyResources(Me.label13, "label13")
		Me.label13.Name = "label13"
		'
		'uiPassword
		'
		resources.ApplyResources(Me.uiPassword, "uiPassword")
		Me.uiPassword.Name = "uiPassword"
		'
		'uiC
		'
		resources.ApplyResources(Me.uiC, "uiC")
		Me.uiC.FormattingEnabled = True
		Me.uiC.Items.AddRange(New Object() {resources.GetString("uiC.Items"), resources.GetString("uiC.Items1"), resources.GetString("uiC.Items2"), resources.GetString("uiC.Items3"), resources.GetString("uiC.Items4"), resources.GetString("uiC.Items5"), resources.GetString("uiC.Items6"), resources.GetString("uiC.Items7"), resources.GetString("uiC.Items8"), resources.GetString("uiC.Items9"), resources.GetString("uiC.Items10"), resources.GetString("uiC.Items11"), resources.GetString("uiC.Items12"), resources.GetString("uiC.Items13"), resources.GetString("uiC.Items14"), resources.GetString("uiC.Items15"), resources.GetString("uiC.Items16"), resources.GetString("uiC.Items17"), resources.GetString("uiC.Items18"), resources.GetString("uiC.Items19"), resources.GetString("uiC.Items20"), resources.GetString("uiC.Items21"), resources.GetString("uiC.Items22"), resources.GetString("uiC.Items23"), resources.GetString("uiC.Items24"), resources.GetString("uiC.Items25"), resources.GetString("uiC.Items26"), resources.GetString("uiC.Items27"), resources.GetString("uiC.Items28"), resources.GetString("uiC.Items29"), resources.GetString("uiC.Items30"), resources.GetString("uiC.Items31"), resources.GetString("uiC.Items32"), resources.GetString("uiC.Items33"), resources.GetString("uiC.Items34"), resources.GetString("uiC.Items35"), resources.GetString("uiC.Items36"), resources.GetString("uiC.Items37"), resources.GetString("uiC.Items38"), resources.GetString("uiC.Items39"), resources.GetString("uiC.Items40"), resources.GetString("uiC.Items41"), resources.GetString("uiC.Items42"), resources.GetString("uiC.Items43"), resources.GetString("uiC.Items44"), resources.GetString("uiC.Items45"), resources.GetString("uiC.Items46"), resources.GetString("uiC.Items47"), resources.GetString("uiC.Items48"), resources.GetString("uiC.Items49"), resources.GetString("uiC.Items50"), resources.GetString("uiC.Items51"), resources.GetString("uiC.Items52"), resources.GetString("uiC.Items53"), resources.GetString("uiC.Items54"), resources.GetString("uiC.Items55"), resources.GetString("uiC.Items56"), resources.GetString("uiC.Items57"), resources.GetString("uiC.Items58"), resources.GetString("uiC.Items59"), resources.GetString("uiC.Items60"), resources.GetString("uiC.Items61"), resources.GetString("uiC.Items62"), resources.GetString("uiC.Items63"), resources.GetString("uiC.Items64"), resources.GetString("uiC.Items65"), resources.GetString("uiC.Items66"), resources.GetString("uiC.Items67"), resources.GetString("uiC.Items68"), resources.GetString("uiC.Items69"), resources.GetString("uiC.Items70"), resources.GetString("uiC.Items71"), resources.GetString("uiC.Items72"), resources.GetString("uiC.Items73"), resources.GetString("uiC.Items74"), resources.GetString("uiC.Items75"), resources.GetString("uiC.Items76"), resources.GetString("uiC.Items77"), resources.GetString("uiC.Items78"), resources.GetString("uiC.Items79"), resources.GetString("uiC.Items80"), resources.GetString("uiC.Items81"), resources.GetString("uiC.Items82"), resources.GetString("uiC.Items83"), resources.GetString("uiC.Items84"), resources.GetString("uiC.Items85"), resources.GetString("uiC.Items86"), resources.GetString("uiC.Items87"), resources.GetString("uiC.Items88"), resources.GetString("uiC.Items89"), resources.GetString("uiC.Items90"), resources.GetString("uiC.Items91"), resources.GetString("uiC.Items92"), resources.GetString("uiC.Items93"), resources.GetString("uiC.Items94"), resources.GetString("uiC.Items95"), resources.GetString("uiC.Items96"), resources.GetString("uiC.Items97"), resources.GetString("uiC.Items98"), resources.GetString("uiC.Items99"), resources.GetString("uiC.Items100"), resources.GetString("uiC.Items101"), resources.GetString("uiC.Items102"), resources.GetString("uiC.Items103"), resources.GetString("uiC.Items104"), resources.GetString("uiC.Items105"), resources.GetString("uiC.Items106"), resources.GetString("uiC.Items107"), resources.GetString("uiC.Items108"), resources.GetString("uiC.Items109"), resources.GetString("uiC.Items110"), resources.GetString("uiC.Items111"), resources.GetString("uiC.Items112"), resources.GetString("uiC.Items113"), resources.GetString("uiC.Items114"), resources.GetString("uiC.Items115"), resources.GetString("uiC.Items116"), resources.GetString("uiC.Items117"), resources.GetString("uiC.Items118"), resources.GetString("uiC.Items119"), resources.GetString("uiC.Items120"), resources.GetString("uiC.Items121"), resources.GetString("uiC.Items122"), resources.GetString("uiC.Items123"), resources.GetString("uiC.Items124"), resources.GetString("uiC.Items125"), resources.GetString("uiC.Items126"), resources.GetString("uiC.Items127"), resources.GetString("uiC.Items128"), resources.GetString("uiC.Items129"), resources.GetString("uiC.Items130"), resources.GetString("uiC.Items131"), resources.GetString("uiC.Items132"), resources.GetString("uiC.Items133"), resources.GetString("uiC.Items134"), resources.GetString("uiC.Items135"), resources.GetString("uiC.Items136"), resources.GetString("uiC.Items137"), resources.GetString("uiC.Items138"), resources.GetString("uiC.Items139"), resources.GetString("uiC.Items140"), resources.GetString("uiC.Items141"), resources.GetString("uiC.Items142"), resources.GetString("uiC.Items143"), resources.GetString("uiC.Items144"), resources.GetString("uiC.Items145"), resources.GetString("uiC.Items146"), resources.GetString("uiC.Items147"), resources.GetString("uiC.Items148"), resources.GetString("uiC.Items149"), resources.GetString("uiC.Items150"), resources.GetString("uiC.Items151"), resources.GetString("uiC.Items152"), resources.GetString("uiC.Items153"), resources.GetString("uiC.Items154"), resources.GetString("uiC.Items155"), resources.GetString("uiC.Items156"), resources.GetString("uiC.Items157"), resources.GetString("uiC.Items158"), resources.GetString("uiC.Items159"), resources.GetString("uiC.Items160"), resources.GetString("uiC.Items161"), resources.GetString("uiC.Items162"), resources.GetString("uiC.Items163"), resources.GetString("uiC.Items164"), resources.GetString("uiC.Items165"), resources.GetString("uiC.Items166"), resources.GetString("uiC.Items167"), resources.GetString("uiC.Items168"), resources.GetString("uiC.Items169"), resources.GetString("uiC.Items170"), resources.GetString("uiC.Items171"), resources.GetString("uiC.Items172"), resources.GetString("uiC.Items173"), resources.GetString("uiC.Items174"), resources.GetString("uiC.Items175"), resources.GetString("uiC.Items176"), resources.GetString("uiC.Items177"), resources.GetString("uiC.Items178"), resources.GetString("uiC.Items179"), resources.GetString("uiC.Items180"), resources.GetString("uiC.Items181"), resources.GetString("uiC.Items182"), resources.GetString("uiC.Items183"), resources.GetString("uiC.Items184"), resources.GetString("uiC.Items185"), resources.GetString("uiC.Items186"), resources.GetString("uiC.Items187"), resources.GetString("uiC.Items188"), resources.GetString("uiC.Items189"), resources.GetString("uiC.Items190"), resources.GetString("uiC.Items191"), resources.GetString("uiC.Items192"), resources.GetString("uiC.Items193"), resources.GetString("uiC.Items194"), resources.GetString("uiC.Items195"), resources.GetString("uiC.Items196"), resources.GetString("uiC.Items197"), resources.GetString("uiC.Items198"), resources.GetString("uiC.Items199"), resources.GetString("uiC.Items200"), resources.GetString("uiC.Items201"), resources.GetString("uiC.Items202"), resources.GetString("uiC.Items203"), resources.GetString("uiC.Items204"), resources.GetString("uiC.Items205"), resources.GetString("uiC.Items206"), resources.GetString("uiC.Items207"), resources.GetString("uiC.Items208"), resources.GetString("uiC.Items209"), resources.GetString("uiC.Items210"), resources.GetString("uiC.Items211"), resources.GetString("uiC.Items212"), resources.GetString("uiC.Items213"), resources.GetString("uiC.Items214"), resources.GetString("uiC.Items215"), resources.GetString("uiC.Items216"), resources.GetString("uiC.Items217"), resources.GetString("uiC.Items218"), resources.GetString("uiC.Items219"), resources.GetString("uiC.Items220"), resources.GetString("uiC.Items221"), resources.GetString("uiC.Items222"), resources.GetString("uiC.Items223"), resources.GetString("uiC.Items224"), resources.GetString("uiC.Items225"), resources.GetString("uiC.Items226"), resources.GetString("uiC.Items227"), resources.GetString("uiC.Items228"), resources.GetString("uiC.Items229"), resources.GetString("uiC.Items230"), resources.GetString("uiC.Items231"), resources.GetString("uiC.Items232"), resources.GetString("uiC.Items233"), resources.GetString("uiC.Items234"), resources.GetString("uiC.Items235"), resources.GetString("uiC.Items236"), resources.GetString("uiC.Items237"), resources.GetString("uiC.Items238"), resources.GetString("uiC.Items239"), resources.GetString("uiC.Items240"), resources.GetString("uiC.Items241"), resources.GetString("uiC.Items242"), resources.GetString("uiC.Items243")})
		Me.uiC.Name = "uiC"
		'
		'uiEmaillbl
		'
		resources.ApplyResources(Me.uiEmaillbl, "uiEmaillbl")
		Me.uiEmaillbl.Name = "uiEmaillbl"
		'
		'uiEmail
		'
		resources.ApplyResources(Me.uiEmail, "uiEmail")
		Me.uiEmail.Name = "uiEmail"
		'
		'uiTo
		'
		resources.ApplyResources(Me.uiTo, "uiTo")
		Me.uiTo.Name = "uiTo"
		'
		'label11
		'
		resources.ApplyResources(Me.label11, "label11")
		Me.label11.Name = "label11"
		'
		'uiFrom
		'
		resources.ApplyResources(Me.uiFrom, "uiFrom")
		Me.uiFrom.Name = "uiFrom"
		'
		'label10
		'
		resources.ApplyResources(Me.label10, "label10")
		Me.label10.Name = "label10"
		'
		'label9
		'
		resources.ApplyResources(Me.label9, "label9")
		Me.label9.Name = "label9"
		'
		'label8
		'
		resources.ApplyResources(Me.label8, "label8")
		Me.label8.Name = "label8"
		'
		'uiCN
		'
		resources.ApplyResources(Me.uiCN, "uiCN")
		Me.uiCN.Name = "uiCN"
		'
		'label7
		'
		resources.ApplyResources(Me.label7, "label7")
		Me.label7.Name = "label7"
		'
		'uiOU
		'
		resources.ApplyResources(Me.uiOU, "uiOU")
		Me.uiOU.Name = "uiOU"
		'
		'label6
		'
		resources.ApplyResources(Me.label6, "label6")
		Me.label6.Name = "label6"
		'
		'uiO
		'
		resources.ApplyResources(Me.uiO, "uiO")
		Me.uiO.Name = "uiO"
		'
		'label5
		'
		resources.ApplyResources(Me.label5, "label5")
		Me.label5.Name = "label5"
		'
		'uiL
		'
		resources.ApplyResources(Me.uiL, "uiL")
		Me.uiL.Name = "uiL"
		'
		'label4
		'
		resources.ApplyResources(Me.label4, "label4")
		Me.label4.Name = "label4"
		'
		'uiST
		'
		resources.ApplyResources(Me.uiST, "uiST")
		Me.uiST.Name = "uiST"
		'
		'label3
		'
		resources.ApplyResources(Me.label3, "label3")
		Me.label3.Name = "label3"
		'
		'label2
		'
		resources.ApplyResources(Me.label2, "label2")
		Me.label2.Name = "label2"
		'
		'label1
		'
		resources.ApplyResources(Me.label1, "label1")
		Me.label1.Name = "label1"
		'
		'uiSave
		'
		resources.ApplyResources(Me.uiSave, "uiSave")
		Me.uiSave.Name = "uiSave"
		Me.uiSave.UseVisualStyleBackColor = True
		'
		'uiCancel
		'
		resources.ApplyResources(Me.uiCancel, "uiCancel")
		Me.uiCancel.Name = "uiCancel"
		Me.uiCancel.UseVisualStyleBackColor = True
		'
		'CertificateView
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.label14)
		Me.Controls.Add(Me.uiAltNames)
		Me.Controls.Add(Me.uiCancel)
		Me.Controls.Add(Me.label12)
		Me.Controls.Add(Me.uiConfirm)
		Me.Controls.Add(Me.label13)
		Me.Controls.Add(Me.uiPassword)
		Me.Controls.Add(Me.uiC)
		Me.Controls.Add(Me.uiEmaillbl)
		Me.Controls.Add(Me.uiEmail)
		Me.Controls.Add(Me.uiTo)
		Me.Controls.Add(Me.label11)
		Me.Controls.Add(Me.uiFrom)
		Me.Controls.Add(Me.label10)
		Me.Controls.Add(Me.label9)
		Me.Controls.Add(Me.label8)
		Me.Controls.Add(Me.uiCN)
		Me.Controls.Add(Me.label7)
		Me.Controls.Add(Me.uiOU)
		Me.Controls.Add(Me.label6)
		Me.Controls.Add(Me.uiO)
		Me.Controls.Add(Me.label5)
		Me.Controls.Add(Me.uiL)
		Me.Controls.Add(Me.label4)
		Me.Controls.Add(Me.uiST)
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.label1)
		Me.Controls.Add(Me.uiSave)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "CertificateView"
		Me.ShowIcon = False
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents label14 As System.Windows.Forms.Label
    Public WithEvents uiAltNames As System.Windows.Forms.TextBox
    Public WithEvents label12 As System.Windows.Forms.Label
    Public WithEvents uiConfirm As System.Windows.Forms.TextBox
    Public WithEvents label13 As System.Windows.Forms.Label
    Public WithEvents uiPassword As System.Windows.Forms.TextBox
    Public WithEvents uiC As System.Windows.Forms.ComboBox
    Public WithEvents uiEmaillbl As System.Windows.Forms.Label
    Public WithEvents uiEmail As System.Windows.Forms.TextBox
    Public WithEvents uiTo As System.Windows.Forms.DateTimePicker
    Public WithEvents label11 As System.Windows.Forms.Label
    Public WithEvents uiFrom As System.Windows.Forms.DateTimePicker
    Public WithEvents label10 As System.Windows.Forms.Label
    Public WithEvents label9 As System.Windows.Forms.Label
    Public WithEvents label8 As System.Windows.Forms.Label
    Public WithEvents uiCN As System.Windows.Forms.TextBox
    Public WithEvents label7 As System.Windows.Forms.Label
    Public WithEvents uiOU As System.Windows.Forms.TextBox
    Public WithEvents label6 As System.Windows.Forms.Label
    Public WithEvents uiO As System.Windows.Forms.TextBox
    Public WithEvents label5 As System.Windows.Forms.Label
    Public WithEvents uiL As System.Windows.Forms.TextBox
    Public WithEvents label4 As System.Windows.Forms.Label
    Public WithEvents uiST As System.Windows.Forms.TextBox
    Public WithEvents label3 As System.Windows.Forms.Label
    Public WithEvents label2 As System.Windows.Forms.Label
    Public WithEvents label1 As System.Windows.Forms.Label
    Public WithEvents uiSave As System.Windows.Forms.Button
    Public WithEvents uiCancel As System.Windows.Forms.Button
End Class
