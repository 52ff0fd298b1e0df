Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
''' <summary>
''' Builds a protection-function view with a title and a group box that holds all controls except
''' ZedGraph ones.
''' </summary>
Public Class ProtectionViewGenerator
    Inherits ViewGenerator

#Region "Constructors"
    ''' <summary>
    ''' Constructs a new ProtectionViewGenerator object.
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
    ''' <param name="viewText">The text that will be set to the Text property of the BaslerView/Form. For protect fucntions this will be a string of the form "Device Function (Element Abbrev)"</param>
    Friend Overrides Sub AddControls(ByVal autoGenViews As AutoGenViewCollection, ByVal view As Control, ByVal viewText As String, ByVal isMetering As Boolean)
        Try
            ' save view for later use in initialization
            _view = view

            _viewCollection = autoGenViews

            ' set up layout properties for this view
            Dim layout As New AutoGenLayout(Me._view)
            Dim autoGenView As AutoGenViewCollection.AutoGenView = autoGenViews.GetAutoGenView(view.Name)
            Dim controlBreak As Integer = GetViewControlBreak(autoGenView)
            layout.AddContainerProperties(_view.Name, String.Empty, _view.Name, autoGenView.XMax, autoGenView.YMax, autoGenView.IsHorinzontalAlignment, False, False, False, controlBreak > 0, controlBreak)

            ' keep track of where the next control should go
            layout.CurrentX = 16
            layout.CurrentY = 16
            layout.IsMetering = False

            ' get device function and element so they can be used for the title control of the protect view
            Dim valueStrings() As String = viewText.Split("()".ToCharArray)

            Dim titleText As String = String.Empty
            Dim aliasText As String = String.Empty

            ' Without parentheses the whole text becomes the title and the group box text stays
            ' empty.
            If valueStrings.Length > 1 Then
                titleText = valueStrings(0)
                ' The text inside the parentheses fills the "{0} Element" pattern, e.g. "Phase
                ' Element".
                aliasText = String.Format(ml_string(1, "{0} Element"), valueStrings(1))
            Else ' so view doesn't throw exception of array out of bounds when opening
                titleText = viewText
            End If

            AddTitle(view, titleText, layout.CurrentX, layout.CurrentY)

            layout.RootStartX = layout.CurrentX
            layout.RootStartY = layout.CurrentY

            Dim containerName As String = "GroupBox"
            Dim box As BaslerGroupBox
            box = AddGroupBox(view, containerName, aliasText, 1, layout.CurrentX, layout.CurrentY)
            layout.AddContainerProperties(box.Name, view.Name, box.Name, autoGenView.XMax, autoGenView.YMax, autoGenView.IsHorinzontalAlignment, False, False, False, controlBreak > 0, controlBreak)
            layout.AddToControlList(box, view, True, False)

            ' Child positions are relative to the box and start at its padding.
            layout.CurrentX = box.Padding.Left
            layout.CurrentY = box.Padding.Top

            Dim autoGenTabName As String = String.Empty
            Dim parent As Control = Nothing

            ' ZedGraph controls go on the view, all other controls into the group box.
            For Each Ctrl As AutoGenControl In autoGenView.Controls.Items
                ' The name match ignores case.
                If Ctrl.ControlName.ToLower = "ZedGraph".ToLower Then
                    parent = view
                    containerName = view.Name
                Else
                    parent = box
                    containerName = box.Name
                End If
                CreateControl(layout, parent, Ctrl, String.Empty, containerName, True)
            Next

            FinalizeLayout(layout)
        Catch ex As Exception
            ' Shows the error and stops, leaving the controls added so far.
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

End Class
