' Provides the diamond-shaped input port of a multi-port gate. It accepts incoming links on the
' gate's behalf and hands each one to a freshly created input port. CanLinkTo refuses links once
' the gate is locked in a protected document or has reached its input limit. Changed paints the
' diamond red when the gate is missing or has fewer than two inputs.
Imports System
Imports System.Drawing
Imports TracerX
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Namespace BaslerGoObjects

  <Serializable()>
  Public Class AutoLinkingPort
    Inherits GoPort

    Public Sub New()
      MyBase.New()

      Style = GoPortStyle.Diamond
      FromSpot = 1
      ToSpot = 1
      Size = New SizeF(DiagramScaler.GetScaledValue(7.0F), DiagramScaler.GetScaledValue(7.0F))
      Pen = Nothing
      Brush = Brushes.Black
      Visible = True
      ' Links may only end on this port, never start from it.
      IsValidFrom = False
      AutoRescales = False
      IsValidSelfNode = True
    End Sub

    Public Overrides Sub AddSourceLink(link As IGoLink)
      ' The base method is not called, so the link is never attached to this port; instead its
      ' ToPort is replaced with a new input port that the gate creates. When the parent is not a
      ' multi-port gate, the link is left untouched.
      If TypeOf Parent Is IMultiPortGate Then
        link.ToPort = CType(Parent, IMultiPortGate).AddMultiInputPort()
      End If
    End Sub

    Public Overrides Sub Changed(subhint As Integer, oldI As Integer, oldVal As Object, oldRect As RectangleF, newI As Integer, newVal As Object, newRect As RectangleF)
      MyBase.Changed(subhint, oldI, oldVal, oldRect, newI, newVal, newRect)

      If subhint = 1713 Then
        If Node Is Nothing Then
          Brush = Brushes.Red
        Else
          Dim mpg As IMultiPortGate = CType(Node, IMultiPortGate)

          ' A count of -1 skips the check; otherwise a gate with 0 or 1 inputs turns the diamond
          ' red, and nothing here turns it back.
          If mpg.InputPortCount <> -1 Then
            If mpg.InputPortCount < 2 Then
              Brush = Brushes.Red
            End If
          End If
        End If
      End If
    End Sub

    Public Overrides Function CanLinkTo() As Boolean
      If TypeOf Parent Is IMultiPortGate Then
        Dim document As ILogicDocument = CType(Parent.Document, ILogicDocument)
        Dim mpg As IMultiPortGate = CType(Parent, IMultiPortGate)

        'TFS#3791 - Can't add another link into a LOCKED Multi-Port object.    
        Dim isDocLocked As Boolean = False
        ' Without a document the gate counts as unlocked, so only the input limit applies: with
        ' MaxInputLimit 4 and 4 inputs, the link is refused.
        If document IsNot Nothing Then
          isDocLocked = document.LogicDocumentProtected
        End If

        If (isDocLocked AndAlso mpg.IsLocked) OrElse mpg.InputPortCount >= mpg.MaxInputLimit Then
          Return False
        End If
      End If

      'The Multi-Port Multi-Input port is the ONLY one in the library that does not inherit from BaseInputPort, 
      'so we need to do the custom "CanLinkTo" function HERE.
      Return True
    End Function

  End Class

End Namespace
