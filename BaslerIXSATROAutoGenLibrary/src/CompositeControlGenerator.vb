''' <summary>
''' Fills a Windows Forms container with the controls described for one composite type, which is
''' looked up by name in an AutoGenCompositeCollection. AddControls passes running X/Y coordinates,
''' insets and alignment to the ViewGenerator for each control, then writes the container's size and
''' the final coordinates back to the generator's Uncle properties. AddControlsWithoutLayout hands
''' each control to the generator without coordinates.
''' </summary>
Public Class CompositeControlGenerator

    Friend Shared Sub AddControls(ByVal autoGenCompCtls As AutoGenCompositeCollection, ByVal view As IView, ByVal composite As System.Windows.Forms.Control, ByVal compositeType As String, ByVal generator As ViewGenerator, ByVal isMetering As Boolean)
        Dim currentY As Integer = 0
        Dim isFirstControl As Boolean = True
        Dim previous As System.Windows.Forms.Control = Nothing
        Dim groupsPerColumn As Integer = 1
        Dim uncleHeight As Integer = 0
        Dim uncleWidth As Integer = 0
        Dim autoGenComp As AutoGenCompositeCollection.AutoGenComposite
        autoGenComp = autoGenCompCtls.Item(compositeType)
        ' Panels start at the container's origin with no inset, while other composites start at
        ' (16, 24). These same values are passed to AddControl as the inset height and width.
        If (autoGenComp.IsPanel = True) Then
            uncleWidth = 0
            uncleHeight = 0
        Else
            uncleWidth = 16
            uncleHeight = 24
        End If
        Dim currentX As Integer = uncleWidth
        currentY = uncleHeight
        Dim control As AutoGenControlCollection.AutoGenControl
        For Each control In autoGenComp.Controls.Items
            generator.AddControl(composite, control, currentX, currentY, uncleHeight, uncleWidth, autoGenComp.XMax, autoGenComp.YMax, autoGenComp.IsHorinzontalAlignment, isFirstControl, previous, isMetering, groupsPerColumn, 0, 0, composite.Name)
            ' Only the first AddControl call sees isFirstControl as True.
            If (isFirstControl = True) Then
                isFirstControl = False
            End If
        Next

        With generator
            ' Horizontal mode keeps the larger height and takes the container's width, and
            ' vertical mode does the reverse. For example, with a 200x80 horizontal composite and
            ' UncleHeight 100, UncleHeight stays 100 and UncleWidth becomes 200.
            If (.IsHorinzontal) Then
                .UncleHeight = Math.Max(composite.Height, .UncleHeight)
                .UncleWidth = composite.Width
            Else
                .UncleHeight = composite.Height
                .UncleWidth = Math.Max(composite.Width, .UncleWidth)
            End If
            .UncleX = currentX
            .UncleY = currentY
        End With

    End Sub
    ' New For Bug #7583
    ''' <summary>
    ''' self-contain form 
    ''' </summary>
    Friend Shared Sub AddControlsWithoutLayout(ByVal autoGenCompCtls As AutoGenCompositeCollection, ByVal view As IView, ByVal composite As System.Windows.Forms.Control, ByVal compositeType As String, ByVal generator As ViewGenerator, ByVal isMetering As Boolean)

        Dim autoGenComp As AutoGenCompositeCollection.AutoGenComposite
        autoGenComp = autoGenCompCtls.Item(compositeType)

        Dim control As AutoGenControlCollection.AutoGenControl
        ' Only the container, the control description, the metering flag and the container name
        ' are passed, so no positions are computed here.
        For Each control In autoGenComp.Controls.Items
            generator.AddControlsWithoutLayout(composite, control, isMetering, composite.Name)
        Next

    End Sub

End Class
