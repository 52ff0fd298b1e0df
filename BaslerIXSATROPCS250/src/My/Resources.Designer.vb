Namespace My.Resources

    ''' <summary>
    ''' The pictures the PCS-250 screens show (plain placeholder pictures in My/Images, embedded as
    ''' "Basler.IXSATRO.PCS-250.&lt;name&gt;.png").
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

        Friend ReadOnly Property Move_First() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("Move_First")
            End Get
        End Property

        Friend ReadOnly Property Move_Last() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("Move_Last")
            End Get
        End Property

        Friend ReadOnly Property go() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("go")
            End Get
        End Property

        Friend ReadOnly Property Enabled() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("Enabled")
            End Get
        End Property

        Friend ReadOnly Property Disabled() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("Disabled")
            End Get
        End Property

    End Module

End Namespace
