''' <summary>
''' Shows one of two images filling the control: uiImgM when mStyle is True, otherwise uiImg.
''' </summary>
Public Class _87GraphHelp
    Public Sub Init(ByVal mStyle As Boolean)
        If (Not mStyle) Then
            uiImg.Visible = True
            uiImg.Dock = DockStyle.Fill
        Else
            uiImgM.Visible = True
            uiImgM.Dock = DockStyle.Fill
        End If
    End Sub
End Class
