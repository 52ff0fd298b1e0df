Imports Basler.IXSATRO.DataLibrary

Public Interface ICEM

#Region " Properties "

    ''' <summary>
    ''' Omitting dataType reads the Configuration collection, as IAEM.AemEnabled does.
    ''' </summary>
    ReadOnly Property CemEnabled(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Configuration) As Boolean
  ''' <summary>
  ''' _18 is 0 and _24 is 1. The numbers exist only in the names, not the values.
  ''' </summary>
  Enum CEMOutputStyles
    _18
    _24
    ''' <summary>
    ''' Outputs served in turn: the 18-output style (the last six outputs are not used).
    ''' </summary>
    RoundRobin = _18
    OutputStyle0 = _18
    RemoteOutputs = _18
    Monitoring = _18
    Type1 = _18
    ''' <summary>No CEM output style (returned below CC 8).</summary>
    None = -1
  End Enum

  Function GetCemOutputStyle(Optional dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Configuration) As CEMOutputStyles

    ReadOnly Property RemoteInputLabels() As String()

    ReadOnly Property RemoteOutputLabels() As String()

#End Region 'Properties

End Interface
