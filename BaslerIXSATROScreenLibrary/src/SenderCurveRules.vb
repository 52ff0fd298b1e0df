' Holds setting keys for sender curves. Constants name the X and Y settings for the CoolTemp,
' FuelLvl and OilPres senders. The constructor stores caller-supplied start-curve keys, per-sender
' point keys, a point count and a BaseCurveRules built for the application.
Imports ZedGraph
Imports Basler.IXSATRO.MainLibrary

Public Class SenderCurveRules
#Region "Declarations"
   ''' <summary>
   ''' Each sender has one X key and one Y key, paired by the same two-letter prefix: CT, FL and OP.
   ''' </summary>
   Private Const SenderCoolTempXPts As String = "Senders.CT.X"
   Private Const SenderCoolTempYPts As String = "Senders.CT.Y"
   Private Const SenderFuelLvlXPts As String = "Senders.FL.X"
   Private Const SenderFuelLvlYPts As String = "Senders.FL.Y"
   Private Const SenderOilPresXPts As String = "Senders.OP.X"
   Private Const SenderOilPresYPts As String = "Senders.OP.Y"

   Private _baseCurveRules As BaseCurveRules
   Private _startCurveOutputKey As String
   Private _startCurveInputKey As String
   Private _inputSenderCTPPointKey As String
   Private _inputSenderCTRPointKey As String
   Private _inputSenderFLPPointKey As String
   Private _inputSenderFLRPointKey As String
   Private _inputSenderOPPPointKey As String
   Private _inputSenderOPRPointKey As String
   Private _totalPoints As Integer

   ''' <summary>
   ''' Keys are stored unchanged with no checking, so empty or Nothing keys are accepted here.
   ''' </summary>
   Public Sub New(ByVal app As IApplication, ByVal startCurveOutputKey As String, ByVal startCurveInputKey As String, _
                  ByVal inputSenderCTPPointKey As String, ByVal inputSenderCTRPointKey As String, _
                  ByVal inputSenderFLPPointKey As String, ByVal inputSenderFLRPointKey As String, ByVal inputSenderOPPPointKey As String, _
                  ByVal inputSenderOPRPointKey As String, ByVal totalPoints As Integer)

      _startCurveOutputKey = startCurveOutputKey
      _startCurveInputKey = startCurveInputKey

      _inputSenderCTPPointKey = inputSenderCTPPointKey
      _inputSenderCTRPointKey = inputSenderCTRPointKey
      _inputSenderFLPPointKey = inputSenderFLPPointKey
      _inputSenderFLRPointKey = inputSenderFLRPointKey
      _inputSenderOPPPointKey = inputSenderOPPPointKey
      _inputSenderOPRPointKey = inputSenderOPRPointKey

      _totalPoints = totalPoints
      _baseCurveRules = New BaseCurveRules(app)
   End Sub

#End Region

End Class
