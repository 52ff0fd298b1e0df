''' <summary>
''' Provides the states of the LED on the DisplayItemsCtrl
''' </summary>
Public Class SummaryLEDState

   Private _startcolor As System.Drawing.Color
   Private _endcolor As System.Drawing.Color
   ''' <summary>
   ''' Starts as Disabled (0), but both colours stay Color.Empty until SummaryState is set.
   ''' </summary>
   Private _summaryLEDState As SummaryLEDStates

   ''' <summary>
   ''' Provides the summary of the LED states
   ''' </summary>
   ''' <remarks>NOTE: Make sure to update the colors with 
   ''' each enum added.</remarks>
   Public Enum SummaryLEDStates
      ''' <summary>
      ''' Each state gives a solid LED, with start and end colours equal. A new member without its
      ''' own Case keeps whatever colours were set before.
      ''' </summary>
      Disabled
      SettingDisabled_ModeEnabled
      ModeDisabled_SettingEnabled
      Enabled
      ' Names the screens use: gray ...
      Off = Disabled
      LedOff = Disabled
      LedDisabled = Disabled
      SummaryState_DISABLED = Disabled
      SUMMARY_STATE_GRAY = Disabled
      None = Disabled
      SummaryLEDNotUsed = Disabled
      UnDefined = Disabled
      NoConfig = Disabled
      No_Color = Disabled
      BLANK = Disabled
      White = Disabled
      Hidden = Disabled
      Inhibited = Disabled
      Blocked = Disabled
      OOS = Disabled
      OUT = Disabled
      Nonfunctional = Disabled
      TestMode = Disabled
      ' ... yellow (an alarm or a setting that disables) ...
      Yellow = SettingDisabled_ModeEnabled
      DisabledBySetting = SettingDisabled_ModeEnabled
      UserDisabled = SettingDisabled_ModeEnabled
      Alarm = SettingDisabled_ModeEnabled
      Stage_3_Alarm = SettingDisabled_ModeEnabled
      Orange = SettingDisabled_ModeEnabled
      Red = SettingDisabled_ModeEnabled
      RedLed = SettingDisabled_ModeEnabled
      Set_Red = SettingDisabled_ModeEnabled
      Trip = SettingDisabled_ModeEnabled
      TripAlarm = SettingDisabled_ModeEnabled
      ' ... blue (a mode that disables, a pickup) ...
      DisabledByMode = ModeDisabled_SettingEnabled
      Unused = ModeDisabled_SettingEnabled
      Pickup_Flash_Blue = ModeDisabled_SettingEnabled
      Assert_Blue = ModeDisabled_SettingEnabled
      Output_and_report = ModeDisabled_SettingEnabled
      ' ... green.
      Green = Enabled
      Dark_Green = Enabled
      Off_Green = Enabled
      Good = Enabled
      Connect = Enabled
      SummaryState_ENABLED = Enabled
   End Enum

   ''' <summary>
   ''' Sets the color associated with the summary LED State
   ''' </summary>
   ''' <value>
   ''' Specifies which LED color to display
   ''' </value>
   <System.ComponentModel.Category("Summary LED State"), _
   System.ComponentModel.Description("")> _
   Public Property SummaryState() As SummaryLEDStates
      Get
         Return Me._summaryLEDState
      End Get
      Set(ByVal Value As SummaryLEDStates)
         ' Colours are applied before the state is stored. Calling SetSummaryLEDState directly
         ' changes the colours without updating SummaryState.
         SetSummaryLEDState(Value)
         _summaryLEDState = Value
      End Set
   End Property

   Public ReadOnly Property StartColor() As System.Drawing.Color
      Get
         Return _startcolor
      End Get
   End Property

   Public ReadOnly Property EndColor() As System.Drawing.Color
      Get
         Return Me._endcolor
      End Get
   End Property

   ''' <summary>
   ''' Sets the color scheme associated with the state
   ''' </summary>
   ''' <param name="setColor">State whose colors are set.</param>
   Public Sub SetSummaryLEDState(ByVal setColor As SummaryLEDStates)

      Select Case setColor
         Case SummaryLEDStates.Disabled
            Me._startcolor = Drawing.Color.Gray
            Me._endcolor = Drawing.Color.Gray
         Case SummaryLEDStates.SettingDisabled_ModeEnabled
            Me._startcolor = Drawing.Color.Yellow
            Me._endcolor = Drawing.Color.Yellow
         Case SummaryLEDStates.ModeDisabled_SettingEnabled
            Me._startcolor = Drawing.Color.Blue
            Me._endcolor = Drawing.Color.Blue
         Case SummaryLEDStates.Enabled
            Me._startcolor = Drawing.Color.LimeGreen
            Me._endcolor = Drawing.Color.LimeGreen
      End Select
   End Sub

End Class
