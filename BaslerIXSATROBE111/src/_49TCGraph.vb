''' <summary>
''' Shows or hides a curve-type option group and a user-curve legend according to a display mode,
''' and reports which IEC curve type option is checked. Each curve-type control raises
''' IECCurveTypeChange when it becomes checked, so a listener can then call GetIECCurveType.
''' </summary>
Public Class _49TCGraph

    Public Event IECCurveTypeChange()

    ''' <summary>Gets the selected IEC curve type</summary>
    ''' <returns>the selected IEC curve type</returns>
    Public Function GetIECCurveType() As IECCurveType
        ' Checks run in the order Both, Cold, Hot, so the first checked control decides the
        ' result.
        If uiCurveTypeBoth.Checked Then
            Return IECCurveType.Both
        ElseIf uiCurveTypeCold.Checked Then
            Return IECCurveType.Cold
        ElseIf uiCurveTypeHot.Checked Then
            Return IECCurveType.Hot
        End If
    End Function

    Public Enum IECCurveType
        Both
        Cold
        Hot
        Neither
    End Enum

    Public Enum DisplayMode
        Disabled
        Standard
        IEC
        User
    End Enum

    Public Sub SetDisplayMode(ByVal dm As DisplayMode)
        ' Disabled and Standard both hide the two controls; IEC shows only the curve-type group,
        ' User only the legend.
        Select Case dm
            Case DisplayMode.Disabled
                uiCurveTypeGrp.Visible = False
                uiUserCurveLegend.Visible = False
            Case DisplayMode.Standard
                uiCurveTypeGrp.Visible = False
                uiUserCurveLegend.Visible = False
            Case DisplayMode.IEC
                uiCurveTypeGrp.Visible = True
                uiUserCurveLegend.Visible = False
            Case DisplayMode.User
                uiCurveTypeGrp.Visible = False
                uiUserCurveLegend.Visible = True
        End Select
    End Sub

    Private Sub uiCurveTypeBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCurveTypeBoth.CheckedChanged
        ' Fires only when the control becomes checked, not when it is unchecked.
        If uiCurveTypeBoth.Checked Then
            RaiseEvent IECCurveTypeChange()
        End If
    End Sub

    Private Sub uiCurveTypeCold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCurveTypeCold.CheckedChanged
        If uiCurveTypeCold.Checked Then
            RaiseEvent IECCurveTypeChange()
        End If
    End Sub

    Private Sub uiCurveTypeHot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCurveTypeHot.CheckedChanged
        ' Same rule as the Both handler.
        If uiCurveTypeHot.Checked Then
            RaiseEvent IECCurveTypeChange()
        End If
    End Sub

End Class
