Option Strict On
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' CemEnabled is the default property, so an implementer can be read as cemex(CemModules.Cem1).
''' An omitted dataType on GetCemOutputStyle and CemEnabled becomes the enum's zero value. The
''' label properties default to RT_Settings instead.
''' </summary>
Friend Interface ICEMex

#Region " Member Variables "
    ''' <summary>
    ''' The contact expansion cards.
    ''' </summary>
    ''' <remarks></remarks>
    Enum CemModules

#Region "Enumeration Values"
        ''' <summary>
        ''' Unknown is -1, below the card range, so it never matches a real card. A new,
        ''' unassigned CemModules variable holds Cem1, not Unknown.
        ''' </summary>
        Unknown = -1

        Cem1 = 0

        Cem2 = 1

        Cem3 = 2

        Cem4 = 3

#End Region
    End Enum

    ''' <summary>
    ''' Digital expansion card output style types.
    ''' </summary>
    ''' <remarks></remarks>
    Enum CEMOutputStyles

#Region "Enumeration Values"
        ''' <summary>
        ''' The underscore is needed because a member name cannot start with a digit. The stored
        ''' values are 0 and 1, and the default value is _18.
        ''' </summary>
        _18 = 0

        _24 = 1

#End Region

    End Enum

#End Region

#Region " Member Methods "
#Region " Functions "
    ''' <summary>
    ''' Gets the CEM Output Style.
    ''' </summary>
    ''' <param name="cem">THe cem for which to get the output style.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetCemOutputStyle(ByVal cem As CemModules, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As CEMOutputStyles

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets the CEM enabled for the source specified.
    ''' </summary>
    ''' <param name="cem">The module in question.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>The current setting.</value>
    ''' <returns>The current setting.</returns>
    ''' <remarks></remarks>
    Default ReadOnly Property CemEnabled(ByVal cem As CemModules,
                          Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = Nothing) As Boolean

    ''' <summary>
    ''' The remote inputs assigned to a CEM card.
    ''' </summary>
    ''' <param name="cem">The CEM card that needs to get the remote inputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The remote inputs assigned to the CEM card.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteInputLabels(ByVal cem As CemModules,
                                 Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

    ''' <summary>
    ''' The remote outputs assigned to a CEM card.
    ''' </summary>
    ''' <param name="cem">The CEM card that needs to get the remote outputs.</param>
    ''' <param name="dataType">Type of data in the settings collection.</param>
    ''' <value>Assignment list.</value>
    ''' <returns>The remote outputs assigned to the CEM card.</returns>
    ''' <remarks></remarks>
    ReadOnly Property RemoteOutputLabels(ByVal cem As CemModules,
                                  Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.RT_Settings) As String()

#End Region
#End Region

End Interface
