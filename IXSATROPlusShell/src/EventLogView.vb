' Shows a window whose whole client area is a TracerX viewer opened on the IXSATROPlus log file.
Imports Basler.TracerX
Imports Basler.Utilities

Public Class EventLogView

    Public Sub New()
        InitializeComponent()
        Me.Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")

        ' Create the TracerX logger viewer control.
        Dim logger As New TracerXViewerControl("IXSATROPlus_Log") With {.Dock = DockStyle.Fill}

        ' LocalApplicationData resolves per Windows user, so each account reads its own copy of
        ' the log.
        Dim file As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Basler Electric\LogFiles\IXSATROPlus_Log.tx1")
        logger.LoadFile(file)

        Me.Controls.Add(logger)

    End Sub

End Class
