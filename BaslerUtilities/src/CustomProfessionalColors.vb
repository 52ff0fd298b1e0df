Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Use to create a color table for the main menu which is transparent
''' Required because our app uses glass for the main menu, and we can't 
''' just make it all transparent or it will look awful.
''' </summary>
Public Class CustomProfessionalColors
   Inherits ProfessionalColorTable

   ''' <summary>
   ''' The three check backgrounds return Transparent so a checked menu item shows the glass behind
   ''' it. Every other color comes from the base table.
   ''' </summary>
   Public Overrides ReadOnly Property CheckSelectedBackground As Color
      Get
         Return Color.Transparent
      End Get
   End Property

   Public Overrides ReadOnly Property CheckPressedBackground As Color
      Get
         Return Color.Transparent
      End Get
   End Property

   Public Overrides ReadOnly Property CheckBackground As Color
      Get
         Return Color.Transparent
      End Get
   End Property
End Class
