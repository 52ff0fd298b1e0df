Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.BaslerUserControlTypes
Imports Basler.Utilities
''' <summary>
''' Builds a metering view in which every control from the layout definition is placed inside one
''' LED container.
''' </summary>
Public Class MeterViewGenerator
    Inherits ViewGenerator

#Region "Constructors"
    ''' <summary>
    ''' Constructs a new MeterViewGenerator object.
    ''' </summary>
    Public Sub New()
        MyBase.New()


    End Sub
#End Region

#Region "Friend Methods"
    ''' <summary>
    ''' Adds the controls as specified in the auto gen xml to the specified view
    ''' </summary>
    ''' <param name="autoGenViews">The collection of control information (auto gen views) parsed from the auto gen xml.</param>
    ''' <param name="view">The view being added to.</param>
    ''' <param name="viewText">The text that will be set to the Text property of the BaslerView/Form.</param>
    Friend Overrides Sub AddControls(ByVal autoGenViews As AutoGenViewCollection, ByVal view As Control, ByVal viewText As String, ByVal isMetering As Boolean)
        ' Any exception ends the build and is passed on to the caller, leaving the controls added so far.
        Try
            ' save view for later use in initialization
            _view = view

            _viewCollection = autoGenViews

            ' set up layout properties for this view
            Dim layout As New AutoGenLayout(Me._view)
            ' The layout definition is found by the view's Name, so the view must be named to
            ' match it.
            Dim autoGenView As AutoGenViewCollection.AutoGenView = autoGenViews.GetAutoGenView(view.Name)
            layout.AddContainerProperties(_view.Name, String.Empty, _view.Name, autoGenView.XMax, autoGenView.YMax, autoGenView.IsHorinzontalAlignment)
            ' Always True here; the isMetering argument is not read.
            layout.IsMetering = True

            ' keep track of where the next control should go
            layout.CurrentX = 16
            layout.CurrentY = 16

            ' Define the container of LEDS for the view.
            Dim containerName As String = "LedContainer"
            Dim group As BaslerGroupBox
            'Add a container to view
            group = AddLedContainer(view, containerName, viewText, 1, layout.CurrentX, layout.CurrentY)
            ' A value greater than 0 turns on control breaks for the container at that count.
            Dim controlBreak As Integer = GetViewControlBreak(autoGenView)

            layout.AddContainerProperties(group.Name, view.Name, group.Name, autoGenView.XMax, autoGenView.YMax, autoGenView.IsHorinzontalAlignment, False, False, False, controlBreak > 0, controlBreak)
            layout.AddToControlList(group, view, True, False)
            ' Later positions are taken from inside the group, not from the view.
            layout.SetCurrentXYToInternal(group)

            Dim meterGridKey As String = String.Empty
            layout.RootStartX = layout.CurrentX
            layout.RootStartY = layout.CurrentY
            ' Add all controls of the view into the container
            For Each Ctrl As AutoGenControl In autoGenView.Controls.Items
                ' Every control goes into the LED container.
                Dim parent As Control = group
                CreateControl(layout, parent, Ctrl, meterGridKey, containerName, True)
            Next
            FinalizeLayout(layout)
        Catch ex As Exception
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Starts at 16 by 16 with single-column layout, so its children stack vertically.
    ''' </summary>
    Protected Overridable Function AddLedContainer(ByVal parent As Control, ByVal name As String, ByVal text As String, ByVal tabOrder As Integer, ByVal x As Integer, ByVal y As Integer) As BaslerGroupBox
        Dim group As BaslerLedAndLabelContainer = CType(ControlFactory.CreateAutoGenControl(name, "LEDcontainer", text), BaslerLedAndLabelContainer)
        group.Location = New System.Drawing.Point(x, y)
        group.Size = New System.Drawing.Size(16, 16)
        group.TabIndex = tabOrder
        group.LayoutType = ContainerLayoutType.Default
        Utils.SetAttributes(group)
        group.Font = FormUtils.GetHeadingFont()
        parent.Controls.Add(group)
        Return group
    End Function

#End Region

End Class
