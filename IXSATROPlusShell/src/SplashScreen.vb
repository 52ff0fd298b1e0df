Imports Basler.Utilities

''' <summary>
''' The window shown while the shell starts: product, version, company and copyright years over the
''' company logo. StartUp shows it without a message loop and closes it before the main window runs.
''' </summary>
Public Class SplashScreen

    ''' <summary>The text the splash shows.</summary>
    Public Class SplashScreenInfo
        Public Property Version As String = String.Empty
        Public Property CompanyName As String = String.Empty
        Public Property ProductName As String = String.Empty
        Public Property CopyrightYears As String = String.Empty
    End Class

    Public Sub Initialize(ByVal info As SplashScreenInfo)
        Text = info.ProductName
        uiProductName.Text = info.ProductName
        uiVersion.Text = String.Format(ml_string(87, "{0} Version {1}"), info.ProductName, info.Version)
        uiCopyright.Text = String.Format("Copyright © {0} {1}", info.CopyrightYears, info.CompanyName)
        uiStatus.Text = "Loading device plug-ins..."
        uiLogo.Image = ResourceUtilities.GetEmbeddedImage("BElogoVERTICAL_RGBblue_100x75.gif")
    End Sub

End Class
