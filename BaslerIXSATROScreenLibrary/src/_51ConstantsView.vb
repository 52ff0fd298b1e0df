Public Class _51ConstantsView

#Region "Member Variables"

#End Region

#Region "Custom Events"
    ''' <summary>
    ''' Called when user clicks Save button
    ''' </summary>
    ''' <remarks></remarks>
    Public Event SaveConstantsClick()
#End Region

#Region "Public Properties"
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Initializes the current view with it's reference to View-Controller
    ''' </summary>
    ''' <param name="controller"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' The reference lives on the base view; this class keeps no state of its own.
        MyBase.Controller = controller
    End Sub

#End Region

#Region "Private Methods"
    Private Sub uiSaveConstants_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles uiSaveConstants.Click
        ' Nothing is stored here; saving happens only in SaveConstantsClick handlers, so a click
        ' with no subscriber does nothing.
        RaiseEvent SaveConstantsClick()
    End Sub
#End Region

End Class
