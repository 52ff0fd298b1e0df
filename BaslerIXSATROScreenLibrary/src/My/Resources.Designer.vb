Namespace My.Resources

    ''' <summary>
    ''' The pictures the screens show on buttons (plain placeholder pictures in My/Images, embedded
    ''' as "Basler.IXSATRO.ScreenLibrary.<name>.png").
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private Function GetImage(ByVal name As String) As Global.System.Drawing.Bitmap
            Dim asm As Global.System.Reflection.Assembly = GetType(Resources).Assembly
            Using s As Global.System.IO.Stream = asm.GetManifestResourceStream(asm.GetName().Name & "." & name & ".png")
                If s Is Nothing Then Return Nothing
                ' A copy, so the picture no longer needs the stream.
                Using img As New Global.System.Drawing.Bitmap(s)
                    Return New Global.System.Drawing.Bitmap(img)
                End Using
            End Using
        End Function

        Friend ReadOnly Property PropertiesHS() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("PropertiesHS")
            End Get
        End Property

        Friend ReadOnly Property action_reset() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("action_reset")
            End Get
        End Property

        Friend ReadOnly Property uiClear_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiClear_Image")
            End Get
        End Property

        Friend ReadOnly Property uiOpen_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiOpen_Image")
            End Get
        End Property

        Friend ReadOnly Property uiPrint_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiPrint_Image")
            End Get
        End Property

        Friend ReadOnly Property uiSave_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiSave_Image")
            End Get
        End Property

        Friend ReadOnly Property uiStart_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiStart_Image")
            End Get
        End Property

        Friend ReadOnly Property uiStop_Image() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("uiStop_Image")
            End Get
        End Property

    End Module
End Namespace
