Imports System.Windows.Forms

''' <summary>
''' Picks the generator for a view from its AutoGen view style and builds the view's controls.
''' </summary>
Public NotInheritable Class ViewGeneratorFactory

    ''' <summary>
    ''' What the caller builds: None leaves it to the view style; Meter and MeteringView give a
    ''' metering view (meter fonts and scaled lengths); the settings kinds a settings view.
    ''' </summary>
    Public Enum ViewGeneratedType
        None
        Meter
        MeteringView
        SettingsView
        FullyGeneratedSettingsView
    End Enum

    ''' <summary>View style (AutoGenViews.ViewStyle) of a view built by MeterViewGenerator.</summary>
    Public Const METER_VIEW_STYLE As String = "meter"
    ''' <summary>View style of a view built by ProtectionViewGenerator.</summary>
    Public Const PROTECTION_VIEW_STYLE As String = "protection"

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Adds to the view the controls that autoGenViews defines for the view's Name and returns the
    ''' generator that built them. viewType is the view's style.
    ''' </summary>
    Public Shared Function Create(ByVal autoGenViews As AutoGenViewCollection, ByVal view As Control, ByVal vtype As ViewGeneratedType, _
                                  ByVal viewType As String, ByVal viewText As String) As IViewGenerator
        Dim style As String = If(viewType, String.Empty).Trim().ToLowerInvariant()
        Dim generator As IViewGenerator
        Select Case style
            Case METER_VIEW_STYLE
                generator = New MeterViewGenerator()
            Case PROTECTION_VIEW_STYLE
                generator = New ProtectionViewGenerator()
            Case Else
                generator = New ViewGenerator()
        End Select

        Dim effectiveType As ViewGeneratedType = vtype
        If vtype = ViewGeneratedType.MeteringView OrElse (vtype = ViewGeneratedType.None AndAlso style = METER_VIEW_STYLE) Then
            effectiveType = ViewGeneratedType.Meter
        End If

        ' The view's layout must stay live: the generated group boxes grow to their contents
        ' through it before their sizes are fixed.
        generator.Init(autoGenViews, view, effectiveType, viewText)
        Return generator
    End Function

End Class
