' Reads stored limiter curve points from the settings file into a ZedGraph PointPairList. Only UEL
' curves have keys: primary and secondary each map five X and five Y setting names, which are read
' pairwise into points. OEL requests leave both key lists empty and return an empty list.
Imports ZedGraph

Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class LimiterCurveRules

#Region "Declarations"
   ''' <summary>
   ''' These are parallel arrays: element i of an X array and element i of the matching Y array form
   ''' one curve point, so both arrays must keep the same length.
   ''' </summary>
   Protected UELPrimaryXPts() As String = {"Uel.Primary.X1", "Uel.Primary.X2", "Uel.Primary.X3", "Uel.Primary.X4", _
      "Uel.Primary.X5"}
   Protected UELPrimaryYPts() As String = {"Uel.Primary.Y1", "Uel.Primary.Y2", "Uel.Primary.Y3", "Uel.Primary.Y4", _
      "Uel.Primary.Y5"}
   Protected UELSecondaryXPts() As String = {"Uel.Secondary.X1", "Uel.Secondary.X2", "Uel.Secondary.X3", "Uel.Secondary.X4", _
      "Uel.Secondary.X5"}
   Protected UELSecondaryYPts() As String = {"Uel.Secondary.Y1", "Uel.Secondary.Y2", "Uel.Secondary.Y3", "Uel.Secondary.Y4", _
      "Uel.Secondary.Y5"}

   Private _baseCurveRules As BaseCurveRules
   Private _totalPoints As Integer

   Private _app As IApplication
   Public Sub New(ByVal app As IApplication, ByVal totalPoints As Integer)
      _totalPoints = totalPoints
      _app = app
      _baseCurveRules = New BaseCurveRules(app)
   End Sub
#End Region

#Region "UEL/OEL Pts"
   Public Function LoadLimiterCurveFromMemory(ByVal limiterType As ILimiterApp.LimiterType, _
      ByVal curveType As ILimiterApp.CurveType) As PointPairList

      LoadLimiterCurveFromMemory = New PointPairList()

      Dim xKeys() As String = {}
      Dim yKeys() As String = {}

      Select Case limiterType
         Case ILimiterApp.LimiterType.OEL
            Select Case curveType
               Case ILimiterApp.CurveType.Primary

               Case ILimiterApp.CurveType.Secondary

            End Select

         Case ILimiterApp.LimiterType.UEL
            Select Case curveType
               Case ILimiterApp.CurveType.Primary
                  xKeys = UELPrimaryXPts
                  yKeys = UELPrimaryYPts
               Case ILimiterApp.CurveType.Secondary
                  xKeys = UELSecondaryXPts
                  yKeys = UELSecondaryYPts
            End Select

      End Select

      ' Empty key arrays, as for OEL, skip the loop, and the empty PointPairList created above is
      ' returned.
      If xKeys.Length > 0 And yKeys.Length > 0 Then

         For i As Integer = 0 To xKeys.Length - 1
            Basler.Utilities.EventUtils.AddEventForTesting(String.Format("'({0},{1})'", xKeys(i), yKeys(i)))
            ' Each value is read as a numeric setting with "*EMPTY*" as the default argument,
            ' passed through SetDecimalSeparator, and converted with CDbl, which throws if the
            ' text is not a number.
            Dim Pp As New PointPair(CDbl(FormatUtils.SetDecimalSeparator((_app.Dac.SettingsFileData.Settings.GetNumericSetting(xKeys(i), "*EMPTY*")))), _
               CDbl(FormatUtils.SetDecimalSeparator((_app.Dac.SettingsFileData.Settings.GetNumericSetting(yKeys(i), "*EMPTY*")))))
            LoadLimiterCurveFromMemory.Add(Pp)
         Next
      End If
   End Function
#End Region

End Class
