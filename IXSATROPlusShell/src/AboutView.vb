''' <summary>
''' Help &gt; About: the product, the company and the build information (the shell's version and every
''' device plug-in with its activation state; on request the component files). Full version numbers
''' are offered when the build information allows them or the shell runs in test mode.
''' </summary>
Public Class AboutView

    Public Class CompanyWebsiteInformation
        Public Property DisplayDescription As String = String.Empty
        Public Property Url As String = String.Empty
    End Class

    Public Class CompanyInformation
        Public Property Name As String = String.Empty
        Public Property Address As String = String.Empty
        Public Property Phone As String = String.Empty
        Public Property Fax As String = String.Empty
        ''' <summary>
        ''' Starts as an empty set, so Initialize can read DisplayDescription and Url even when the
        ''' caller never assigns a website.
        ''' </summary>
        Public Property WebsiteInfo As New CompanyWebsiteInformation
    End Class

    Public Class ProductInformation
        Public Property Name As String = String.Empty
        Public Property Description As String = String.Empty
        Public Property CopyrightYears As String = String.Empty
        Public Property CatalogNumber As String = String.Empty
    End Class

    Public Class BuildInformation
        ''' <summary>Whether the component list (DetailedInfo) can be shown.</summary>
        Public Property AllowDetailedInfo As Boolean
        ''' <summary>Whether the four-part versions stay hidden outside test mode.</summary>
        Public Property HideFullVersions As Boolean
        ''' <summary>
        ''' ShowBuildInfo chooses between each short text and its FullVersions counterpart, so both
        ''' forms need to be filled.
        ''' </summary>
        Public Property BasicInfo As String = String.Empty
        Public Property BasicInfoFullVersions As String = String.Empty
        Public Property DetailedInfo As String = String.Empty
        Public Property DetailedInfoFullVersions As String = String.Empty
    End Class

    Private ReadOnly _inTestMode As Boolean
    ''' <summary>
    ''' Starts empty, so a checkbox change before Initialize formats empty text, with no null
    ''' reference.
    ''' </summary>
    Private _build As New BuildInformation

    Public Sub New(ByVal inTestMode As Boolean)
        InitializeComponent()
        _inTestMode = inTestMode
    End Sub

    Public Sub Initialize(ByVal company As CompanyInformation, ByVal product As ProductInformation,
                          ByVal build As BuildInformation, ByVal title As String, ByVal companyImage As Image)
        Text = title
        uiLogo.Image = companyImage
        uiProduct.Text = product.Name
        uiDescription.Text = product.Description
        uiCopyright.Text = String.Format("Copyright © {0} {1}", product.CopyrightYears, company.Name)
        ' Each part gets its own line, and an empty part still leaves a blank line.
        uiCompany.Text = String.Join(vbNewLine, company.Name, company.Address, company.Phone, company.Fax)
        uiWebsite.Text = company.WebsiteInfo.DisplayDescription
        ' The address is kept in Tag for uiWebsite_LinkClicked, while the label shows only the
        ' description.
        uiWebsite.Tag = company.WebsiteInfo.Url
        _build = build
        uiShowDetails.Visible = build.AllowDetailedInfo
        ' With HideFullVersions True outside test mode the box is hidden, and ShowBuildInfo then
        ' uses the short texts even if the box is checked.
        uiShowFullVersions.Visible = _inTestMode OrElse Not build.HideFullVersions
        ShowBuildInfo()
        ActiveControl = uiOK
    End Sub

    Private Sub ShowBuildInfo()
        ' Visible is tested as well as Checked, because a hidden box can still be checked.
        Dim full As Boolean = uiShowFullVersions.Visible AndAlso uiShowFullVersions.Checked
        Dim info As String = If(full, _build.BasicInfoFullVersions, _build.BasicInfo)
        If uiShowDetails.Visible AndAlso uiShowDetails.Checked Then
            ' The details follow the basic text on a new line, and the same full or short choice
            ' applies to both.
            info &= vbNewLine & If(full, _build.DetailedInfoFullVersions, _build.DetailedInfo)
        End If
        uiBuildInfo.Text = info
    End Sub

    Private Sub uiOptions_CheckedChanged(sender As Object, e As EventArgs) Handles uiShowDetails.CheckedChanged, uiShowFullVersions.CheckedChanged
        ShowBuildInfo()
    End Sub

    Private Sub uiWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles uiWebsite.LinkClicked
        Try
            ' The stored URL is handed to Process.Start, and any failure is reported in a message
            ' box instead of propagating.
            Process.Start(CStr(uiWebsite.Tag))
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
