' Runs a two-winding dialog in which each winding is set by one radio button. That button is
' either a Disabled, Wye or Delta primary button, or one of the numbered secondary setup buttons
' held in a group box. The nested MyView class wraps all control access and rebuilds an
' IECCommon.SelectedInfo from the checked buttons on every call, so the controls themselves hold
' the live selection. Initialize must run before the form loads, because Load uses the view it
' creates to check the buttons from the saved selection. Each click refreshes the winding images,
' reapplies the enable rules, enables Save only for a valid configuration and shows the vector
' group string; Save hands the rebuilt selection to the IECCommon object.
Imports Basler.IXSATRO
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports Basler.IXSATRO.BE1_11.IECCommonTypes

Friend Class IECSetup

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _initialized = True
    End Sub
    ''' <summary>
    ''' Declared WithEvents so that RunSecondaryEnableRules below handles the view's event of the
    ''' same name; it is Nothing until Initialize runs.
    ''' </summary>
    Private WithEvents _myView As MyView
    ''' <summary>
    ''' Checked state of optWinding1Disabled right after InitializeScreen in Load, put back by the
    ''' first Click that optWinding1Disabled raises.
    ''' </summary>
    Private _firstRadioButtonState As Boolean
    ''' <summary>
    ''' Set after the first Click on any primary button; until then a Click from optWinding1Disabled
    ''' is absorbed rather than acted on.
    ''' </summary>
    Private _firstRadioButtonInit As Boolean
    ''' <summary>
    ''' Source of the saved selection and of the per-secondary winding and delta types, and the
    ''' target of Save.
    ''' </summary>
    Private _iecCommon As IECCommon
    Private _initialized As Boolean = False

    ''' <summary>
    ''' Must be called before the form is shown; the saved selection is only stored here and is
    ''' applied to the controls by InitializeScreen during Load.
    ''' </summary>
    Public Sub Initialize(ByVal iecCommon As IECCommon)
        _myView = New MyView(Me)
        _iecCommon = iecCommon
        Dim si As IECCommon.SelectedInfo = iecCommon.GetSelectedInfo()
        _myView.InitializeData(si)
    End Sub

    '''Winding Setup Picture Radio Buttons 
    Private Sub Winding1Setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        optWinding1Setup1.Click, optWinding1Setup2.Click, optWinding1Setup3.Click, _
    optWinding1Setup4.Click, optWinding1Setup5.Click, optWinding1Setup6.Click, optWinding1Setup7.Click, _
    optWinding1Setup8.Click, optWinding1Setup9.Click, optWinding1Setup10.Click, optWinding1Setup11.Click, _
    optWinding1Setup12.Click, optWinding1Setup13.Click, optWinding1Setup14.Click, optWinding1Setup15.Click, _
    optWinding1Setup16.Click, optWinding1Setup17.Click, optWinding1Setup18.Click, optWinding1Setup19.Click, _
    optWinding1Setup20.Click, optWinding1Setup21.Click, optWinding1Setup21.Click, optWinding1Setup22.Click, optWinding1Setup23.Click, _
    optWinding1Setup24.Click, optWinding1Setup25.Click, optWinding1Setup26.Click
        ' A secondary choice replaces the Disabled primary for winding 1; only the secondary
        ' enable rules are rerun here, not RunAllEnableRules.
        optWinding1Disabled.Checked = False
        _myView.UpdateImages()
        RunSecondaryEnableRules()
        Dim si As IECCommon.SelectedInfo = _myView.GetSelectedInfo()
        _myView.EnableOK(si.IsValidConfig())
        lblIECString.Text = si.GetVectorGroupString()
    End Sub
    '''Winding Setup Picture Radio Buttons 
    Private Sub Winding2Setup_Click( _
    ByVal sender As System.Object, ByVal e As System.EventArgs _
    ) Handles optWinding2Setup1.Click, optWinding2Setup2.Click, optWinding2Setup3.Click, _
    optWinding2Setup4.Click, optWinding2Setup5.Click, optWinding2Setup6.Click, optWinding2Setup7.Click, _
    optWinding2Setup8.Click, optWinding2Setup9.Click, optWinding2Setup10.Click, optWinding2Setup11.Click, _
    optWinding2Setup12.Click, optWinding2Setup13.Click, optWinding2Setup14.Click, optWinding2Setup15.Click, _
    optWinding2Setup16.Click, optWinding2Setup17.Click, optWinding2Setup18.Click, optWinding2Setup19.Click, _
    optWinding2Setup20.Click, optWinding2Setup21.Click, optWinding2Setup21.Click, optWinding2Setup22.Click, optWinding2Setup23.Click, _
    optWinding2Setup24.Click, optWinding2Setup25.Click, optWinding2Setup26.Click
        ' Same steps as the winding 1 handler, applied to winding 2's Disabled button.
        optWinding2Disabled.Checked = False
        _myView.UpdateImages()
        RunSecondaryEnableRules()
        Dim si As IECCommon.SelectedInfo = _myView.GetSelectedInfo()
        _myView.EnableOK(si.IsValidConfig())
        lblIECString.Text = si.GetVectorGroupString()
    End Sub
    ''' <summary>
    ''' Shared handler for the Disabled, Wye and Delta buttons of both windings.
    ''' </summary>
    Private Sub optWindingDisabled_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles optWinding1Delta.Click, optWinding2Delta.Click, _
        optWinding1Disabled.Click, _
        optWinding2Disabled.Click, optWinding1Wye.Click, optWinding2Wye.Click
        ' The first Click from optWinding1Disabled, before any other primary click, only restores
        ' the state recorded in Load and skips PrimaryClick; every later click, and a first click
        ' from any other button, runs PrimaryClick.
        If Not _firstRadioButtonInit And CType(sender, Control).Name = optWinding1Disabled.Name Then
            optWinding1Disabled.Checked = _firstRadioButtonState
        Else
            PrimaryClick()
        End If
        ' Once set, the guard above never fires again.
        _firstRadioButtonInit = True
    End Sub
    ''' <summary>
    ''' Called from Load, Clear and every primary click.
    ''' </summary>
    Private Sub PrimaryClick()
        ' not any winding selected from the winding graphic
        Dim si As IECCommon.SelectedInfo = _myView.GetSelectedInfo()
        ' When the combined primary type is Disabled, both Disabled buttons are checked so each
        ' winding shows an explicit choice.
        If si.GetPrimaryType() = PrimaryWindingType.Disabled Then
            ' both disabled check them if in the list not clicked
            For wt As Integer = 0 To 1
                _myView.GetPrimaryControl(PrimaryWindingType.Disabled, IECCommon.ToWN(wt)).Checked = True
            Next
        End If
        ' Read again because the loop above may have changed which buttons are checked.
        si = _myView.GetSelectedInfo()
        _myView.UpdateImages()
        ' Primary rules run first, then the RunSecondaryEnableRules event, which this form handles
        ' below.
        _myView.RunAllEnableRules()
        _myView.EnableOK(si.IsValidConfig())
        lblIECString.Text = si.GetVectorGroupString()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Both windings are set back to Disabled; PrimaryClick then refreshes images, enable
        ' rules, Save state and the label.
        _myView.GetPrimaryControl(IECCommonTypes.PrimaryWindingType.Disabled, IECCommonTypes.WindingNumber.One).Checked = True
        _myView.GetPrimaryControl(IECCommonTypes.PrimaryWindingType.Disabled, IECCommonTypes.WindingNumber.Two).Checked = True
        PrimaryClick()
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save is enabled only while IsValidConfig holds, so the selection passed on here was
        ' valid at the last refresh.
        Dim si As IECCommon.SelectedInfo = _myView.GetSelectedInfo()
        _iecCommon.SaveSelectedInfo(si)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without saving; the IECCommon object is not written.
        Me.Close()
    End Sub
    Private Sub IECSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The buttons are checked from the saved selection first, the resulting state of
        ' optWinding1Disabled is recorded for the first-click guard, and PrimaryClick then applies
        ' images and rules to that state.
        _myView.InitializeScreen()
        _firstRadioButtonState = optWinding1Disabled.Checked
        PrimaryClick()
    End Sub
    ''' <summary>
    ''' Handles the view's event and is also called directly from both secondary click handlers.
    ''' </summary>
    Private Sub RunSecondaryEnableRules() Handles _myView.RunSecondaryEnableRules
        Dim si As IECCommon.SelectedInfo = _myView.GetSelectedInfo()
        ' Delta type of the first selected secondary, or None when no secondary is selected; while
        ' it is None every Delta-type secondary stays eligible.
        Dim _dst As DeltaSelectionType = IECCommonTypes.DeltaSelectionType.None
        If si.IsAnySecondarySelected() Then
            Dim sindx As Integer = si.FindFirstSelectedSecondaryIndex()
            _dst = _iecCommon.GetDeltaType(sindx)
        End If
        Dim enable As Boolean
        Dim ptype As PrimaryWindingType = si.GetPrimaryType()
        For widx As Integer = 0 To 1
            ' ptype is the combined primary type, not this winding's own; when it is Disabled both
            ' windings lose all secondaries.
            If ptype = PrimaryWindingType.Disabled Then
                _myView.EnableSecondaries(IECCommon.ToWN(widx), False)
                _myView.UncheckSecondaries(IECCommon.ToWN(widx))
                Continue For
            End If
            ' A winding set to Wye or Delta on its own primary button cannot also keep a
            ' secondary.
            If (si.PrimaryIndex(widx) = PrimaryWindingType.WYE Or si.PrimaryIndex(widx) = PrimaryWindingType.DELTA) Then
                _myView.EnableSecondaries(IECCommon.ToWN(widx), False)
                _myView.UncheckSecondaries(IECCommon.ToWN(widx))
                Continue For
            End If
            ' A disabled winding is cleared but falls through, so its matching secondaries can
            ' still be enabled by the loop below.
            If si.PrimaryIndex(widx) = PrimaryWindingType.Disabled Then
                _myView.UncheckSecondaries(IECCommon.ToWN(widx))
            End If
            ' idx follows the tab order in which the view lists the secondaries, and is the index
            ' passed to GetPrimaryWindingType and GetDeltaType.
            Dim idx As Integer = 0
            For Each ctl As Control In _myView.GetSecondaryControls(IECCommon.ToWN(widx))
                enable = False
                ' A secondary is eligible only if its own winding type equals the combined primary
                ' type. For example, with ptype DELTA and the first selected secondary of delta
                ' type X, a Delta secondary of type X is enabled, while one of another type, or a
                ' Wye secondary, is unchecked and disabled.
                If (ptype = _iecCommon.GetPrimaryWindingType(idx)) Then
                    Select Case ptype
                        Case PrimaryWindingType.WYE
                            ctl.Enabled = True
                            enable = True
                        Case PrimaryWindingType.DELTA
                            If _iecCommon.GetDeltaType(idx) = _dst Or _dst = IECCommonTypes.DeltaSelectionType.None Then
                                ctl.Enabled = True
                                enable = True
                            End If

                    End Select
                End If
                ' Ineligible buttons are unchecked as well as disabled, so a selection on a
                ' disabled button is dropped; eligible buttons are only enabled, never rechecked.
                If enable = False AndAlso TypeOf ctl Is RadioButton Then
                    With DirectCast(ctl, RadioButton)
                        .Checked = False
                        .Enabled = False
                    End With
                End If
                idx += 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Keeps control lookups and SelectedInfo building out of the form; it holds the saved
    ''' selection and two cached lists of secondary buttons.
    ''' </summary>
    Protected Class MyView
        Private _view As IECSetup
        ''' <summary>
        ''' Saved selection from Initialize; read only by InitializeScreen.
        ''' </summary>
        Private _si As IECCommon.SelectedInfo
        Public Event RunSecondaryEnableRules()
        ''' <summary>
        ''' Filled lazily in tab order, so a list position matches a stored SecondaryIndex.
        ''' </summary>
        Private _secondarylist1 As New List(Of RadioButton)
        Private _secondarylist2 As New List(Of RadioButton)

        Public Sub New(ByVal view As IECSetup)
            _view = view
        End Sub

        Public Sub InitializeData(ByVal si As IECCommon.SelectedInfo)
            _si = si
        End Sub

        ''' <summary>
        ''' With no saved selection both windings start Disabled; for a winding whose saved primary
        ''' is None, the secondary at the saved SecondaryIndex is checked.
        ''' </summary>
        Public Sub InitializeScreen()
            _view.uiSetup1Graphic.Text = ""
            _view.uiSetup2Graphic.Text = ""
            For wn As Integer = 0 To 1
                If _si Is Nothing Then
                    GetPrimaryControl(PrimaryWindingType.Disabled, IECCommon.ToWN(wn)).Checked = True
                Else
                    Select Case _si.PrimaryIndex(wn)
                        Case PrimaryWindingType.Disabled
                            GetPrimaryControl(PrimaryWindingType.Disabled, IECCommon.ToWN(wn)).Checked = True
                        Case PrimaryWindingType.WYE
                            GetPrimaryControl(PrimaryWindingType.WYE, IECCommon.ToWN(wn)).Checked = True
                        Case PrimaryWindingType.DELTA
                            GetPrimaryControl(PrimaryWindingType.DELTA, IECCommon.ToWN(wn)).Checked = True
                        Case PrimaryWindingType.None
                            GetSecondaryControls(IECCommon.ToWN(wn))(_si.SecondaryIndex(wn)).Checked = True
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Per winding the first checked button wins, in the order Disabled, Wye, Delta, secondary;
        ''' Wye and Delta set only the primary fields. If nothing is checked on a winding, its
        ''' fields keep the defaults of a new SelectedInfo.
        ''' </summary>
        Public Function GetSelectedInfo() As IECCommon.SelectedInfo
            Dim si As New IECCommon.SelectedInfo()
            For wn As Integer = 0 To 1
                If GetPrimaryControl(PrimaryWindingType.Disabled, IECCommon.ToWN(wn)).Checked Then
                    si.PrimaryIndex(wn) = PrimaryWindingType.Disabled
                    si.PrimaryText(wn) = String.Empty
                    si.SecondaryIndex(wn) = -1
                    si.SecondaryText(wn) = String.Empty
                ElseIf GetPrimaryControl(PrimaryWindingType.WYE, IECCommon.ToWN(wn)).Checked Then
                    si.PrimaryIndex(wn) = PrimaryWindingType.WYE
                    si.PrimaryText(wn) = "Y"
                ElseIf GetPrimaryControl(PrimaryWindingType.DELTA, IECCommon.ToWN(wn)).Checked Then
                    si.PrimaryIndex(wn) = PrimaryWindingType.DELTA
                    si.PrimaryText(wn) = "D"
                Else
                    Dim selectedIndex As Integer = 0
                    Dim selectedText As String = String.Empty
                    If GetSecondarySelectedInfo(IECCommon.ToWN(wn), selectedText, selectedIndex) Then
                        si.SecondaryIndex(wn) = selectedIndex
                        si.SecondaryText(wn) = selectedText
                        si.PrimaryIndex(wn) = PrimaryWindingType.None
                        si.PrimaryText(wn) = String.Empty
                    End If
                End If
            Next
            Return si
        End Function

        Public Sub EnableOK(ByVal enable As Boolean)
            _view.btnSave.Enabled = enable
        End Sub

        ''' <summary>
        ''' Built on first request; an empty list is rebuilt on each call, and a winding number
        ''' other than One or Two gets Nothing.
        ''' </summary>
        Public Function GetSecondaryControls(ByVal wType As WindingNumber) As List(Of RadioButton)
            Select Case wType
                Case WindingNumber.One
                    If _secondarylist1.Count = 0 Then
                        InitSecondaryList(wType, _secondarylist1)
                    End If
                    Return _secondarylist1
                Case WindingNumber.Two
                    If _secondarylist2.Count = 0 Then
                        InitSecondaryList(wType, _secondarylist2)
                    End If
                    Return _secondarylist2
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Reports the first checked button in tab order by its text and list position. When none
        ''' is checked it returns False and leaves both ByRef arguments as the caller set them.
        ''' </summary>
        Public Function GetSecondarySelectedInfo(ByVal wn As WindingNumber, ByRef selectedText As String, ByRef selectedIndex As Integer) As Boolean
            Dim idx As Integer = 0
            For Each ctl As Control In GetSecondaryControls(wn)
                If TypeOf ctl Is RadioButton AndAlso DirectCast(ctl, RadioButton).Checked Then
                    selectedText = ctl.Text
                    selectedIndex = idx
                    Return True
                End If
                idx += 1
            Next
            Return False
        End Function

        Public Sub RunAllEnableRules()
            RunPrimaryEnableRules()
            RaiseEvent RunSecondaryEnableRules()
        End Sub

        Public Sub RunPrimaryEnableRules()
            EnablePrimaryControls()
        End Sub

        ''' <summary>
        ''' Wye as the combined primary type disables both Delta buttons, Delta disables both Wye
        ''' buttons, and any other type enables all four; the Disabled buttons are not touched here.
        ''' </summary>
        Private Function EnablePrimaryControls() As Boolean
            Dim si As IECCommon.SelectedInfo = GetSelectedInfo()
            Dim result As Boolean
            Dim enableDelta As Boolean = True
            Dim enableWye As Boolean = True
            Select Case si.GetPrimaryType()
                Case PrimaryWindingType.WYE
                    enableDelta = False
                Case PrimaryWindingType.DELTA
                    enableWye = False
            End Select
            For wn As Integer = 0 To 1
                GetPrimaryControl(PrimaryWindingType.WYE, IECCommon.ToWN(wn)).Enabled = enableWye
                GetPrimaryControl(PrimaryWindingType.DELTA, IECCommon.ToWN(wn)).Enabled = enableDelta
            Next
            Return result
        End Function

        Public Sub EnableSecondaries(ByVal wvtype As WindingNumber, ByVal enable As Boolean)
            For Each ctl As RadioButton In GetSecondaryControls(wvtype)
                ctl.Enabled = enable
            Next
        End Sub

        Public Sub UncheckSecondaries(ByVal wvtype As WindingNumber)
            For Each ctl As Control In GetSecondaryControls(wvtype)
                If TypeOf ctl Is RadioButton Then
                    DirectCast(ctl, RadioButton).Checked = False
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns Nothing for any type other than Disabled, Wye or Delta, and for an unknown
        ''' winding.
        ''' </summary>
        Public Function GetPrimaryControl(ByVal ptype As PrimaryWindingType, ByVal wtype As WindingNumber) As RadioButton
            With _view
                Select Case wtype
                    Case WindingNumber.One
                        Select Case ptype
                            Case PrimaryWindingType.Disabled
                                Return .optWinding1Disabled
                            Case PrimaryWindingType.WYE
                                Return .optWinding1Wye
                            Case PrimaryWindingType.DELTA
                                Return .optWinding1Delta
                        End Select
                    Case WindingNumber.Two
                        Select Case ptype
                            Case PrimaryWindingType.Disabled
                                Return .optWinding2Disabled
                            Case PrimaryWindingType.WYE
                                Return .optWinding2Wye
                            Case PrimaryWindingType.DELTA
                                Return .optWinding2Delta
                        End Select
                End Select
            End With
            Return Nothing
        End Function

        ''' <summary>
        ''' Any exception from the image list lookup yields Nothing, which leaves the label without
        ''' an image.
        ''' </summary>
        Public Function GetImage(ByVal name As String) As Image
            Try
                Return _view.uiImages.Images(name)
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Primary windings show the Y0 or D0 image; otherwise, once any secondary on either
        ''' winding is selected, the key is this winding's SecondaryText, the button caption stored
        ''' by GetSelectedInfo, so image keys must match the secondary captions.
        ''' </summary>
        Public Sub UpdateImages()
            Dim labels() As Label = {_view.uiSetup1Graphic, _view.uiSetup2Graphic}
            Dim si As IECCommon.SelectedInfo = GetSelectedInfo()
            For wn As Integer = 0 To 1
                If si.IsPrimary(wn) Then
                    Select Case si.PrimaryIndex(wn)
                        Case PrimaryWindingType.WYE
                            labels(wn).Image = GetImage("Y0")
                        Case PrimaryWindingType.DELTA
                            labels(wn).Image = GetImage("D0")
                    End Select
                ElseIf si.IsAnySecondarySelected() Then
                    labels(wn).Image = GetImage(si.SecondaryText(wn))
                Else
                    labels(wn).Image = Nothing
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only direct RadioButton children of the winding's group box are added, after sorting by
        ''' TabIndex. For example, buttons with TabIndex 3, 1, 2 land at positions 0, 1, 2 in the
        ''' order 1, 2, 3.
        ''' </summary>
        Private Sub InitSecondaryList(ByVal wType As WindingNumber, ByVal lst As List(Of RadioButton))
            Dim grp As GroupBox = Nothing
            Dim children As List(Of Control)
            Select Case wType
                Case WindingNumber.One
                    grp = _view.uiSecGrp1
                    lst = _secondarylist1
                Case WindingNumber.Two
                    grp = _view.uiSecGrp2
                    lst = _secondarylist2
            End Select
            children = GetChildControls(grp)
            children.Sort(AddressOf CtlTabIdxCompare)
            For Each ctl As Control In children
                If TypeOf ctl Is RadioButton Then
                    lst.Add(DirectCast(ctl, RadioButton))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Copies the collection into a List so that it can be sorted.
        ''' </summary>
        Private Function GetChildControls(ByVal parent As Control) As List(Of Control)
            Dim children As New List(Of Control)
            For Each ctl As Control In parent.Controls
                children.Add(ctl)
            Next
            Return children
        End Function

        ''' <summary>
        ''' Ascending TabIndex; List.Sort is not stable, so two controls with equal TabIndex may
        ''' come out in either order.
        ''' </summary>
        Private Function CtlTabIdxCompare(ByVal ctl1 As Object, ByVal ctl2 As Object) As Integer
            Return DirectCast(ctl1, Control).TabIndex.CompareTo(DirectCast(ctl2, Control).TabIndex)
        End Function
    End Class
End Class
