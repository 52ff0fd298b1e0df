' Moves ZedGraph charts between the screen, a printed report and disk. GenerateReport renders each
' control's GraphPane to an image, stacks the images in a DevExpress detail band two per page,
' shows a preview, and then disposes the images and fonts it created. Export tags each control's
' MasterPane with its list index and binary-serializes the list to a .gph file. Import and
' ImportFile read such a list back through a binder that limits which types can be resolved, then
' assign the panes to controls by tag or by position. ImportRefresh toggles a form's window state
' so the imported graphs redraw.
Imports System.IO

Imports Basler.TracerX

Imports DevExpress.XtraReports.UI

Imports ZedGraph

Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.Reflection

Public NotInheritable Class ZGphUtilsRptIO
    ''' <summary>
    ''' Logger whose VerboseCall scope wraps ImportFile.
    ''' </summary>
    Private Shared ReadOnly log As Logger = Logger.GetLogger("Basler.Utilities.ZGphUtilsRptIO")

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is never instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Reports"
    Public Shared Sub GenerateReport(ByVal reportTitle As String, _
                                     ByVal gphs As List(Of ZedGraph.ZedGraphControl), _
                                     Optional ByVal landscape As Boolean = False)

        Dim rpt As New XtraReport

        ' Size of each graph image: 700 by 400 in portrait; landscape widens it to 1000 and lowers
        ' it to 250.
        Dim w As Integer = 700
        Dim h As Integer = 400

        If (landscape) Then
            w = 1000
            h = 250
            rpt.Landscape = True
        End If

        With rpt.Margins
            .Left = 50
            .Right = 50
            .Top = 75
            .Bottom = 75
        End With

        Dim band1 As New PageHeaderBand
        rpt.Bands.Add(band1)

        Dim lblTitle As New XRLabel()
        lblTitle.Text = reportTitle
        lblTitle.CanGrow = True
        lblTitle.CanShrink = True
        lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter

        lblTitle.Font = New Font("Tahoma", 14, FontStyle.Bold)
        lblTitle.Size = New Size(w, 25)

        band1.Controls.Add(lblTitle)
        band1.Height = 50

        ' Graphs 
        Dim band2 As New DetailBand
        rpt.Bands.Add(band2)
        ' lastTop is the bottom edge of the last placed control, and each label or picture goes 5
        ' units below it. Trace in portrait with titles shown: label 5 to 30, picture 35 to 435,
        ' second label 440 to 465, second picture 470 to 870.
        Dim lastTop As Integer = 0
        Dim pic As XRPictureBox

        Dim i As Integer = 1
        For Each item As ZedGraphControl In gphs
            Dim lbl As XRLabel

            If (item.GraphPane.Title.IsVisible) Then
                lbl = New XRLabel
                lbl.Text = item.GraphPane.Title.Text
                lbl.Font = New Font("Tahoma", 12, FontStyle.Bold)
                lbl.Size = New Size(w, 25)
                lbl.CanShrink = True
                lbl.CanGrow = True
                lbl.Location = New Point(0, lastTop + 5)
                lastTop = lbl.Top + lbl.Height
                band2.Controls.Add(lbl)
            End If

            pic = New XRPictureBox
            pic.Image = item.GraphPane.GetImage()
            pic.Size = New Size(w, h)
            pic.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
            pic.Location = New Point(0, lastTop + 5)
            lastTop = pic.Top + pic.Height
            band2.Controls.Add(pic)

            ' After every second graph a page break is placed just below it (871 in the trace
            ' above), so each page holds at most two graphs.
            If (i Mod 2 = 0) Then
                Dim pg As New XRPageBreak
                pg.LocationF = New Point(0, lastTop + 1)
                band2.Controls.Add(pg)
            End If

            i += 1
        Next

        ' Finally show it
        Try
            rpt.ShowPreviewDialog()
        Finally
            ' Runs after the preview closes, even if it throws. It disposes the images from
            ' GetImage and the detail-band label fonts. The title font sits in the header band, so
            ' it is disposed separately.
            For Each ctrl As XRControl In band2.Controls
                If TypeOf ctrl Is XRPictureBox Then
                    Dim img As System.Drawing.Image = DirectCast(ctrl, XRPictureBox).Image
                    If img IsNot Nothing Then img.Dispose()
                ElseIf TypeOf ctrl Is XRLabel Then
                    ctrl.Font.Dispose()
                End If
            Next
            lblTitle.Font.Dispose()
            rpt.Dispose()
        End Try

    End Sub

#End Region

#Region "Graphs"

    Public Shared Sub Export(ByVal gphCtrls As List(Of ZedGraph.ZedGraphControl), _
                             Optional ByVal initDir As String = "")

        Dim fileName As String
        ' Convert to MasterPanes
        Dim mpanes As New List(Of MasterPane)
        Dim x As Integer = 0
        For Each item As ZedGraphControl In gphCtrls
            ' Tag records the control's position in gphCtrls; Import uses it to give each pane
            ' back to the control at the same index.
            item.MasterPane.Tag = x
            mpanes.Add(item.MasterPane)
            x += 1
        Next

        Using sf As New SaveFileDialog()
            sf.Filter = "Graph (*.gph)|*.gph"
            sf.FilterIndex = 1
            sf.RestoreDirectory = True
            sf.InitialDirectory = initDir

            If (sf.ShowDialog() = DialogResult.OK) Then

                Dim fi As New FileInfo(sf.FileName)
                ' The extension check ignores case, so "plot.GPH" is kept while "plot.txt" becomes
                ' "plot.txt.gph".
                If (fi.Extension.ToLower() <> ".gph") Then
                    fileName = sf.FileName + ".gph"
                Else
                    fileName = sf.FileName
                End If

                Serialize(fileName, mpanes)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Show file dialog to import a list of ZedGraphControl items.
    ''' </summary>
    ''' <param name="gphCtrls">List of ZedGraphCtrls to import config into.</param>
    ''' <param name="initDir">initial folder for the file dialog (optional).</param>
    Public Shared Sub Import(ByVal gphCtrls As List(Of ZedGraph.ZedGraphControl), _
                             Optional ByVal initDir As String = "")
        Dim f As String

        Using od As New Windows.Forms.OpenFileDialog
            od.Filter = "Graph (*.gph)|*.gph"
            od.FilterIndex = 1
            od.RestoreDirectory = True
            od.InitialDirectory = initDir
            If (od.ShowDialog() = DialogResult.OK) Then
                ' Make sure that the file has .gph extension
                Dim fi As New FileInfo(od.FileName)
                If (fi.Extension.ToLower() <> ".gph") Then
                    f = od.FileName + ".gph"
                Else
                    f = od.FileName
                End If

                Dim mpanes As New List(Of MasterPane)
                mpanes = Deserialize(od.FileName)

                ' Assign the panes to the graphpctrls
                For Each item As MasterPane In mpanes
                    ' For each pane, the inner loop counts controls and assigns the pane to the
                    ' control whose index equals the pane's Tag, then refreshes it. A pane whose
                    ' Tag matches no index is not assigned.
                    Dim order As Integer = 0
                    For Each zctrl As ZedGraphControl In gphCtrls
                        If (CInt(item.Tag) = order) Then
                            zctrl.MasterPane = item
                            ZGphUtils.Refresh(zctrl)
                        End If
                        order += 1
                    Next
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Import entire MasterPane from File. ZedGraphControl-List can be partially filled.
    ''' </summary>
    Public Shared Sub ImportFile(ByVal gphCtrls As List(Of ZedGraphControl), ByVal fileName As String)

        Using log.VerboseCall()
            If (Not String.IsNullOrWhiteSpace(fileName)) Then
                ' Pane i goes to control i. Panes beyond the control count are dropped, controls
                ' beyond the pane count keep their panes, and no refresh happens here. A blank or
                ' whitespace name returns without reading anything.
                Dim mpanes As List(Of MasterPane) = CType(Deserialize(fileName), List(Of MasterPane))

                For i As Integer = 0 To mpanes.Count - 1
                    If (i < gphCtrls.Count) Then
                        gphCtrls(i).MasterPane = mpanes(i)
                    End If
                Next
                mpanes.Clear()
                mpanes = Nothing
            End If
        End Using

    End Sub

    ''' <summary>
    ''' In case of a serialzation by a GraphSelector Component, display of gras is not correctly after Importing
    ''' The visual display will be normalized.
    ''' </summary>
    Public Shared Sub ImportRefresh(ByVal frm As System.Windows.Forms.Form)
        With frm
            ' A maximized form goes to normal and back, and a normal form goes to maximized and
            ' back, which forces a relayout. A minimized form is left unchanged.
            If frm.WindowState = FormWindowState.Maximized Then
                frm.WindowState = FormWindowState.Normal
                frm.WindowState = FormWindowState.Maximized
            ElseIf frm.WindowState = FormWindowState.Normal Then
                frm.WindowState = FormWindowState.Maximized
                frm.WindowState = FormWindowState.Normal
            End If
        End With
    End Sub

    ''' <summary>
    ''' FileMode.Create overwrites an existing file. The stream is closed in Finally even when
    ''' serialization fails, and exceptions still reach the caller.
    ''' </summary>
    Private Shared Sub Serialize(ByVal fullFileName As String, ByVal obj As Object)
        Dim stream As Stream = Nothing
        Dim formatter As BinaryFormatter = New BinaryFormatter()
        Try
            stream = New FileStream(fullFileName, FileMode.Create)
            formatter.Serialize(stream, obj)
        Catch ex As Runtime.Serialization.SerializationException
            Throw
        Finally
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Sub

    Private NotInheritable Class GraphBinder
        Inherits SerializationBinder
        ''' <summary>
        ''' A type is resolved only when the assembly's simple name is ZedGraph or System.Drawing,
        ''' or when it is mscorlib and the type is under System.Collections.Generic. Version and
        ''' culture play no part in this check. Any other type throws, which aborts the whole
        ''' Deserialize call.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim asmName As String = New AssemblyName(assemblyName).Name
            If (asmName = "ZedGraph" OrElse asmName = "System.Drawing" OrElse _
                (asmName = "mscorlib" AndAlso typeName.StartsWith("System.Collections.Generic."))) Then
                Return Type.GetType(typeName & ", " & assemblyName, True)
            End If
            Throw New SerializationException("Type not allowed in graph file: " & typeName)
        End Function
    End Class

    Private Shared Function Deserialize(ByVal fullFileName As String) As Object
        Dim formatter As BinaryFormatter = New BinaryFormatter()
        ' The binder must be set before Deserialize so that every type named in the file passes
        ' through GraphBinder.
        formatter.Binder = New GraphBinder()
        Dim stream As Stream = Nothing
        Try
            ' FileMode.Open throws if the file does not exist. Callers cast the returned object to
            ' List(Of MasterPane).
            stream = New FileStream(fullFileName, FileMode.Open)
            Return formatter.Deserialize(stream)
        Catch ex As Runtime.Serialization.SerializationException
            Throw
        Finally
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Function

    ''' <summary>
    ''' A graph control is added and True is returned without searching its children. Any other
    ''' control has its children searched recursively, which collects nested graph controls, and
    ''' False is returned; the results of the recursive calls are not used.
    ''' </summary>
    Private Shared Function FindZedGraphControls(ByVal ctrl As Control, ByVal ctrlList As List(Of Control)) As Boolean

        If TypeOf ctrl Is ZedGraphControl Then
            ctrlList.Add(ctrl)
            Return True
        End If
        For Each item As Control In ctrl.Controls
            FindZedGraphControls(item, ctrlList)
        Next

        Return False
    End Function

    ''' <summary>
    ''' Names are appended from the control up through its parents, separated by dots. Starting with
    ''' an empty name, graph "zg1" in "panel1" on "Form1" gives "zg1.panel1.Form1".
    ''' </summary>
    Private Shared Sub GetControllFullName(ByVal ctrl As Control, ByRef name As String)

        If (ctrl IsNot Nothing) Then
            If name <> "" Then
                name += "."
            End If
            name += ctrl.Name
            'Recursively call.
            GetControllFullName(ctrl.Parent, name)
        End If
    End Sub

    ''' <summary>
    ''' For Each casts each element to ZedGraphControl, so any other control in the list raises
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ConvertToZedGraphControls(ByVal ctrlList As List(Of Control)) As List(Of ZedGraphControl)
        Dim gphList As New List(Of ZedGraphControl)()
        For Each ctrl As ZedGraphControl In ctrlList
            gphList.Add(ctrl)
        Next
        Return gphList
    End Function

#End Region

End Class
