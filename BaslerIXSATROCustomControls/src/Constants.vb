''' <summary>
''' Layout sizes shared across the custom controls. ERROR_PROVIDER_LEN is in pixels.
''' </summary>
Public Class Constants

    '''************************************************************************
    ''' <summary>
    ''' Width in pixels of the error provider 
    ''' </summary>
    '''************************************************************************
    Public Const ERROR_PROVIDER_LEN As Integer = 40

    Public Const GROUP_BOX_SPACING As Integer = 16
End Class
