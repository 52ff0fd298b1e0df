' Fills two information panels from the application's screen objects. SettingInfoController takes
' a SettingInfo value describing a control and looks up its screen object through
' IApplication.GetScreenObject. It completes the description, number format, option list and zero
' flag from that object, then shows either the range group or the options group; with no screen
' object it falls back to ResetControls. SettingInfoTestController looks up the same kind of
' object and prints a plain-text dump of its properties. Each controller creates and owns its view
' in its constructor, and neither changes that view while the view holds focus.
Option Explicit On
Option Strict On

#Region "SettingInfoController"

Public Class SettingInfoController

    ''' <summary>
    ''' Shared texts from MLString.ml_string: NO_INFO fills the description when nothing is shown,
    ''' and SETTING_INFO ends every tab title this class sets.
    ''' </summary>
    Private Shared NO_INFO As String = MLString.ml_string(734, "No setting information is available")
    Private Shared SETTING_INFO As String = MLString.ml_string(275, "Setting Information")

    ''' <summary>
    ''' Occurs when view is closed.
    ''' </summary>
    Public Event HideTheView()

#Region "SettingInfo Structure"
    ''' <summary>
    ''' SettingInfo structure passes info that is necessary
    ''' to get specific setting info controls
    ''' </summary>
    Public Structure SettingInfo
        ''' <summary>
        ''' View description
        ''' </summary>
        Dim ViewDesc As String
        ''' <summary>
        ''' ViewName of setting info controls
        ''' </summary>
        Dim ViewName As String
        ''' <summary>
        ''' ObjectName of setting info controls
        ''' </summary>
        Dim CtlName As String
        ''' <summary>
        ''' ViewName suffix of setting info controls
        ''' </summary>
        Dim ViewNameSuffix As String
        ''' <summary>
        ''' Control Description.  This will have Parent Control Description.
        ''' </summary>
        Dim Description As String
        ''' <summary>
        ''' Numeric Format of setting
        ''' </summary>
        Dim FormatStr As String
        ''' <summary>
        ''' Min Value
        ''' </summary>
        Dim Min As String
        ''' <summary>
        ''' Max Value
        ''' </summary>
        Dim Max As String
        ''' <summary>
        ''' Increment Value. "" for no increment
        ''' </summary>
        Dim Inc As String
        ''' <summary>
        ''' Units
        ''' </summary>
        Dim Units As String
        ''' <summary>
        ''' Combo Data is string list of data shown in combo box
        ''' </summary>
        Dim ComboProgData As String
        ''' <summary>
        ''' List of descriptions from parent controls.
        ''' </summary>
        Dim ParentDescriptions As List(Of String)
        ''' <summary>
        ''' Control Type ex.  BCTextBoxBox
        ''' </summary>
        Dim CtlType As String
        ''' <summary>
        ''' Value of NumZeroAllowed property of screen object.
        ''' </summary>
        Dim NumZeroAllowed As Boolean
        ''' <summary>
        ''' Values of screen object and category cell DataType property.
        ''' </summary>
        Dim SettingIsNumeric As Boolean

        ''' <summary>
        ''' Initializes a new instance of SettingInfo structure.
        ''' </summary>
        Public Sub New(ByVal viewDesc As String, _
                       ByVal viewName As String, _
                       ByVal ctlName As String, _
                       ByVal viewNameSuffix As String, _
                       ByVal description As String, _
                       ByVal min As String, _
                       ByVal max As String, _
                       ByVal inc As String, _
                       ByVal settingIsNumeric As Boolean, _
                       ByVal parentDescriptions As List(Of String), _
                       Optional ByVal units As String = "", _
                       Optional ByVal ctlType As String = "")
            ' FormatStr, ComboProgData and NumZeroAllowed are not parameters; UpdateControls fills
            ' them from the screen object. ParentDescriptions stores the caller's list reference,
            ' so that list is shared rather than copied.
            Me.ViewDesc = viewDesc
            Me.ViewName = viewName
            Me.CtlName = ctlName
            Me.ViewNameSuffix = viewNameSuffix
            Me.Description = description
            Me.Min = min
            Me.Max = max
            Me.Inc = inc
            Me.SettingIsNumeric = settingIsNumeric
            Me.Units = units
            Me.CtlType = ctlType
            Me.ParentDescriptions = parentDescriptions
        End Sub
    End Structure

#End Region

    ''' <summary>
    ''' Initializes the setting info view
    ''' </summary>
    Public Sub Initialize()
        ' Starts from the empty state: a generic title, the NO_INFO description and both groups
        ' hidden.
        ResetControls()
    End Sub

    ''' <summary>
    ''' Updates Setting info view controls
    ''' </summary>
    ''' <param name="info">SettingInfo struct of data</param>
    Public Sub UpdateControls(ByVal info As SettingInfo)
        ' Select the correct screen object
        Dim screenObject = _app.GetScreenObject(info.ViewName, info.CtlName, info.ViewNameSuffix)

        ' info is a structure passed ByVal, so the fields filled below change only this local copy
        ' and the caller's value is untouched.
        Dim dataFound As Boolean = False
        ' Nothing changes while the view holds focus, so the panel keeps its contents while the
        ' user is in it; even the reset for a missing screen object is skipped.
        If Not _view.ContainsFocus Then
            If screenObject IsNot Nothing Then
                ' Get info from ScreenObject member
                If info.Description = "" Then
                    ' An empty Description is replaced by one built from the parent descriptions
                    ' and the screen object's own description; a non-empty one is kept.
                    info.Description = ScreenUtils.BuildFullDescription(info.ParentDescriptions, screenObject.Description)
                End If
                info.FormatStr = screenObject("").NumFormat
                Dim comboData = screenObject.RawComboProgramData
                ' Comma separators are widened so the raw list reads 'A, B' instead of 'A,B'.
                comboData = comboData.Replace(",", ", ")
                ' Entries of the form **name** stand for another setting: Mid strips two
                ' characters from each end, and the current value of that setting replaces the
                ' entry, e.g. '**Xyz**' becomes the result of GetSettingValue("Xyz").
                If comboData.Contains("**") Then
                    Dim progDataValue = screenObject.ComboProgramData
                    Dim upperBound As Integer = progDataValue.GetLength(0) - 1
                    For progDataIdx As Integer = 0 To upperBound
                        Dim str As String = progDataValue(progDataIdx)
                        If Left(str, 2) = "**" AndAlso Right(str, 2) = "**" Then
                            progDataValue(progDataIdx) = _app.GetSettingValue(Mid(str, 3, str.Length - 4))
                        End If
                    Next

                    ' Rejoins all entries with ', ' and then cuts the trailing separator, so
                    ' entries 'A', 'B', 'C' give 'A, B, C'.
                    comboData = String.Empty
                    For comboItem = 0 To upperBound
                        comboData &= String.Format("{0}, ", progDataValue(comboItem))
                    Next
                    comboData = comboData.Substring(0, comboData.Length - 2)
                End If


                ' If combodata contains a programmed item that is not avialable for a product it will be zero too.
                ' The data will look like:  0*, 1, 2, etc
                If comboData.Contains("*") Then
                    ' If the text still holds a '*', the list is rebuilt from ComboProgramData,
                    ' keeping only entries without '*'. For example '0*', '1', '2' becomes '1, 2',
                    ' and the first kept entry gets no leading separator.
                    Dim progData = screenObject.ComboProgramData
                    comboData = String.Empty
                    For idx = 0 To progData.GetLength(0) - 1
                        If Not progData(idx).Contains("*") Then
                            If comboData = String.Empty Then
                                comboData = progData(idx)
                            Else
                                comboData &= String.Format(", {0}", progData(idx))
                            End If
                        End If
                    Next
                End If
                info.ComboProgData = comboData
                ' NumZeroAllowed takes the screen object's ZeroDisable value; it later decides
                ' whether the minimum is shown as '0 or min'.
                info.NumZeroAllowed = screenObject("").ZeroDisable
                dataFound = True
            End If


            If dataFound Then
                ' Units, when present, are appended in parentheses, e.g. description 'Pickup' with
                ' units 'A' shows 'Pickup (A)'.
                Dim tempUnits As String = ""
                If info.Units <> "" Then
                    tempUnits = String.Format(" ({0})", info.Units)
                End If

                With _view

                    ' Tab text, window text and tooltip all carry the same title: the view
                    ' description, a space, then SETTING_INFO.
                    .TabText = String.Format("{0} {1}", info.ViewDesc, SETTING_INFO)
                    .Text = .TabText
                    .ToolTipText = .TabText

                    .uiDesc.Text = info.Description & tempUnits

                    ' Numeric settings show the range group and hide the option list, and all
                    ' other settings do the reverse, so exactly one group is visible after a
                    ' successful update.
                    If info.SettingIsNumeric Then
                        ' Determine Min
                        If info.NumZeroAllowed AndAlso CDbl(info.Min) > 0 Then
                            ' With zero allowed and a positive minimum, zero is offered as well,
                            ' e.g. Min '5' shows '0 or 5'. CDbl runs only when NumZeroAllowed is
                            ' true, so Min must then be numeric text.
                            .uiMin.Text = String.Format("0 or {0}", info.Min)
                        Else
                            .uiMin.Text = info.Min
                        End If

                        ' Determine Max
                        .uiMax.Text = info.Max

                        ' Determine Increment
                        If info.Inc <> "" Then
                            ' An empty Inc hides both the increment label and its value, leaving
                            ' only min and max.
                            .uiIncLabel.Visible = True
                            .uiInc.Visible = True
                            .uiInc.Text = info.Inc
                        Else
                            .uiIncLabel.Visible = False
                            .uiInc.Visible = False
                        End If

                        ShowHideRangeControls(True)
                        ShowHideListControls(False)
                    Else
                        .uiListData.Text = info.ComboProgData
                        ShowHideRangeControls(False)
                        ShowHideListControls(True)
                    End If
                End With
            Else
                ' When no screen object is found, the title keeps the view description but the
                ' panel shows NO_INFO with both groups hidden.
                ResetControls(info.ViewDesc)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the characteristic info controls to default title and no min, max, inc, data values 
    ''' </summary>
    Public Sub ResetControls(Optional ByVal viewDesc As String = "")

        With _view
            ' An empty viewDesc gives the bare SETTING_INFO title, with no leading space.
            If viewDesc = String.Empty Then
                .TabText = SETTING_INFO
            Else
                .TabText = String.Format("{0} {1}", viewDesc, SETTING_INFO)
            End If
            .Text = .TabText
            .ToolTipText = .TabText
            .uiDesc.Text = NO_INFO
            ShowHideRangeControls(False)
            ShowHideListControls(False)
        End With
    End Sub

    ''' <summary>
    ''' Returns the view created in the constructor; _view is only assigned there.
    ''' </summary>
    Public ReadOnly Property View() As SettingInfoView
        Get
            Return _view
        End Get
    End Property

    ''' <summary>
    ''' WithEvents lets _view_HideMe receive the view's HideMe event.
    ''' </summary>
    Private WithEvents _view As SettingInfoView
    Private _app As IApplication

    ''' <summary>
    ''' The view is created here, so View is usable before Initialize; Initialize only resets its
    ''' contents.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        _app = app
        _view = New SettingInfoView
    End Sub

    ''' <summary>
    ''' Relays the view's HideMe as this controller's HideTheView, so listeners subscribe to the
    ''' controller instead of the view.
    ''' </summary>
    Private Sub _view_HideMe() Handles _view.HideMe
        RaiseEvent HideTheView()
    End Sub

    ''' <summary>
    ''' Toggles the whole range group at once; ResetControls and the non-numeric branch hide it, and
    ''' numeric updates show it.
    ''' </summary>
    Private Sub ShowHideRangeControls(ByVal isVisible As Boolean)

        _view.uiRangeGroup.Visible = isVisible
    End Sub

    ''' <summary>
    ''' Toggles the option list group; only non-numeric updates show it.
    ''' </summary>
    Private Sub ShowHideListControls(ByVal isVisible As Boolean)

        _view.uiOptionsGroup.Visible = isVisible
    End Sub

End Class

#End Region

#Region "SettingInfoTestController"

Public Class SettingInfoTestController
    ''' <summary>
    ''' Logger used to record lookups for objects missing from the screen object collection.
    ''' </summary>
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.SettingInfoTestController")

    ''' <summary>
    ''' Placeholder shown as both the title prefix and the output when no object is found.
    ''' </summary>
    Private Const _UNKNOWN As String = "<UNKNOWN>"
    Private Const _SETTING_INFO As String = "Test Setting Information"

    Public ReadOnly Property View() As SettingInfoTestView
        Get
            Return _view
        End Get
    End Property

    Private WithEvents _view As SettingInfoTestView
    Private _app As IApplication

    Public Sub New(ByVal app As IApplication)
        _app = app
        _view = New SettingInfoTestView
    End Sub

    Public Sub Initialize()
        ResetControls()
    End Sub

    Public Sub UpdateControls(ByVal viewDesc As String, _
                              ByVal viewName As String, _
                              ByVal objectName As String, _
                              ByVal viewNameSuffix As String, _
                              ByVal ctlType As String)

        ' As in SettingInfoController, nothing changes while the view holds focus.
        If Not _view.ContainsFocus Then
            Dim item = _app.GetScreenObject(viewName, objectName, viewNameSuffix)
            ' The object ID appears in both the report and the log message; the two True flags are
            ' passed to ScreenUtils.GetObjectID as given.
            Dim objectIdTest = ScreenUtils.GetObjectID(viewName, objectName, viewNameSuffix, True, True)

            If item Is Nothing Then
                ' This shows <UNKNOWN> for some data 
                ResetControls()

                ' Log if control is unknown
                If objectName <> "N/A" Then
                    ' A missing object is logged at verbose level unless the object name is 'N/A';
                    ' the view is reset either way.
                    log.VerboseFormat("{0} does not exist in screen object collection.", _
                                      objectIdTest)
                End If
            Else
                ' Builds one 'Label: value' line per property, with labels padded so the values
                ' line up; the last line has no trailing line break.
                Dim buf = New System.Text.StringBuilder
                buf.Append("ObjectID:      " & objectIdTest & vbCrLf)
                buf.Append("ObjectType:    " & item.ObjectType.ToString() & vbCrLf)
                buf.Append("SettingName:   " & item.SettingName & vbCrLf)
                buf.Append("Key:           " & item.SettingKey & vbCrLf)
                buf.Append("DataType:      " & item.SettingDataType.ToString & vbCrLf)
                ' The custom-controls namespace prefix is removed so only the control's class name
                ' remains.
                buf.Append("ControlType:   " & ctlType.Replace("Basler.IXSATRO.CustomControls.", "") & vbCrLf)

                buf.Append("Description:   " & item.Description & vbCrLf)
                ' Range, units, format and zero flag are read from the entry indexed by an empty
                ' string, the same entry SettingInfoController reads.
                buf.Append("Min:           " & item("").Minimum & vbCrLf)
                buf.Append("Max:           " & item("").Maximum & vbCrLf)
                buf.Append("Increment:     " & item("").Increment & vbCrLf)
                buf.Append("Units:         " & item("").Unit.Abbreviation & vbCrLf)
                buf.Append("Format:        " & item("").NumFormat & vbCrLf)

                buf.Append("ZeroAllowed:   " & item("").ZeroDisable.ToString() & vbCrLf)
                buf.Append("HelpAreaID:    " & item.HelpAreaShortDescriptionID & vbCrLf)
                buf.Append("HelpFileID:    " & item.HelpFileID & vbCrLf)
                buf.Append("ComboProgData: " & item.RawComboProgramData() & vbCrLf)
                buf.Append("ComboProgID:   " & item.ComboProgramDataID & vbCrLf)
                buf.Append("DeviceData:    " & item.RawComboDeviceData & vbCrLf)
                buf.Append("DescID:        " & item.DescriptionID & vbCrLf)

                buf.Append("ReadAccess:    " & item.ReadAccess.ToString & vbCrLf)
                buf.Append("WriteAccess:   " & item.WriteAccess.ToString & vbCrLf)

                buf.Append("CCField:       " & item.CCField & vbCrLf)
                buf.Append("DownloadOrder: " & item.DownloadOrder & vbCrLf)
                buf.Append("UploadOrder:   " & item.UploadOrder)

                With _view
                    ' The title becomes the view description followed by ' Test Setting
                    ' Information'.
                    .Text = viewDesc & " Test Setting Information"
                    .uiOutput.Text = buf.ToString()
                End With

                buf = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the placeholder in both the title and the output.
    ''' </summary>
    Private Sub ResetControls()
        With _view
            .Text = _UNKNOWN & " Test Setting Information"
            .uiOutput.Text = _UNKNOWN
        End With
    End Sub
End Class

#End Region
