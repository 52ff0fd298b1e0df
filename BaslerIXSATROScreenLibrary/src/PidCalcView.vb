' A Windows Forms view for PID data that holds no logic of its own. Each user action on its
' controls is passed straight to a BasePidCalcController, which adds, removes, applies and copies
' the values. Initialize must run before the user interacts, because every handler calls through
' the typed controller field, which stays Nothing until then. Validation of the generator info, Td
' and Ka controls goes to one shared handler, which asks the controller to refresh its working
' data from the view.
#Region " Namespace Imports "

Option Strict On
Option Explicit On

#End Region


''' =====================================================================================================================
''' <summary>
''' A view for displaying and editing PID data
''' </summary>
''' =====================================================================================================================
Partial Public Class PidCalcView
    Inherits MainLibrary.BaseSettingsView


    ''' <summary>
    ''' A typed reference to the same object that the base Controller property holds, so the
    ''' PID-specific handler methods can be called without a cast on each event. Only Initialize
    ''' sets it.
    ''' </summary>
    Private _controller As BasePidCalcController

#Region " Constructors "

    ''' <summary>
    ''' Builds the designer controls only. No controller is attached here, so Initialize has to
    ''' follow before any handler runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

#End Region

    ''' =========================================================================================================================
    ''' <summary>
    ''' Initialize content data
    ''' </summary>
    ''' =========================================================================================================================
    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        'set up the view
        _controller = CType(controller, BasePidCalcController)
        ' The cast above runs first, so a controller that is not a BasePidCalcController raises
        ' InvalidCastException before the base property is set. On success, both fields refer to
        ' the same object.
        Me.Controller = controller

    End Sub

#Region " Event Handlers "
    ''' =====================================================================================================================
    ''' <summary>
    ''' Add Record click handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiAddRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAddRecord.Click
        ' Adding and applying are decided entirely by the controller, which receives the original
        ' sender and event arguments.
        _controller.uiAddRecord_Click(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Apply changes click handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiApply.Click
        _controller.uiApply_Click(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Close button click handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        ' Closing goes through the controller rather than closing the form here, so how the view
        ' is closed is up to the controller.
        _controller.Close()

    End Sub


    ''' =====================================================================================================================
    ''' <summary>
    ''' Remove current record click handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiRemoveRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRemoveRecord.Click
        ' Guard so the controller is asked to remove a record only when the list holds at least
        ' one. With an empty list the click does nothing.
        If Me.uiRecordList.Items.Count > 0 Then
            _controller.uiRemoveRecord_Click(sender, e)
        End If

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Tdo Data Changed event handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiTdo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTdo.SelectedIndexChanged
        ' Selection changes in Tdo and Te, and the default-Te checkbox, are forwarded unchanged.
        ' Any effect on the other controls comes from the controller.
        _controller.uiTdo_SelectedIndexChanged(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Te Data Changed event handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiTe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTe.SelectedIndexChanged
        _controller.uiTe_SelectedIndexChanged(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Use Default Te Changed event handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiUseDefaultTe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUseDefaultTe.CheckedChanged
        _controller.uiUseDefaultTe_CheckedChanged(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Actions when the user selects an item in the record list
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub uiRecordList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRecordList.SelectedIndexChanged
        ' Forwarded so the controller can react to the newly selected record in the list.
        _controller.uiRecordList_SelectedIndexChanged(sender, e)

    End Sub

    ''' =====================================================================================================================
    ''' <summary>
    ''' Validated event handler
    ''' </summary>
    ''' =====================================================================================================================
    Private Sub ControlValidated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGeneratorInfo.Validated, _
                                                                                                     uiTd.Validated, uiKa.Validated
        ' Validated fires only after a control has passed validation as focus leaves it, so view
        ' values reach the controller's working data only once they are accepted. One handler
        ' serves all three controls, and sender identifies which one changed.
        Me._controller.UpdateWorkingFromView(sender, e)
    End Sub
#End Region


End Class
