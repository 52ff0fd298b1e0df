Imports System
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Provides defined fonts for consistent use in any UI application.
''' </summary>
Public Class FontUtils
   ''' <summary>
   ''' Private constructor to prevent instantiation.
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub New()
   End Sub

   ''' <summary>
   ''' Returns a font used for <b>NORMAL</b> dialog fonts, (ex., all UI controls, message text, etc.).
   ''' </summary>
   Public Shared Function NormalFont() As Font
      '//////////////////////////////////////////////////////////////////////////////////////////////////////////
      ' Return the message box font.  This is pretty much whatever the default font was set to at install time.
      '//////////////////////////////////////////////////////////////////////////////////////////////////////////
      Return SystemFonts.MessageBoxFont
   End Function

   ''' <summary>
   ''' Returns a font used for <b>LARGE</b> dialog fonts, (ex., meters).
   ''' </summary>
   Public Shared Function MeterScreenFont() As Font
      Return New Font(SystemFonts.MessageBoxFont.FontFamily, SystemFonts.MessageBoxFont.Size + 1)
   End Function

   Public Shared Function GroupBoxCaptionFont() As Font
      Return New Font(SystemFonts.MessageBoxFont.FontFamily, SystemFonts.MessageBoxFont.Size + 1)
   End Function

   Public Shared Function LEDCaptionFont() As Font
      Return New Font(SystemFonts.MessageBoxFont.FontFamily, SystemFonts.MessageBoxFont.Size + 1)
   End Function

End Class
