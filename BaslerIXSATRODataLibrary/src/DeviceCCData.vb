''' <summary>
''' Immutable pair of a CC value and a settings collection type, compared by value. Equals returns
''' True only for an object of the same runtime type whose DataType and CCValue both match, so a
''' subclass instance never equals a base one.
''' </summary>
Public Class DeviceCCData
    Private ReadOnly _dataType As SettingsCollection.SettingCollectionTypeEnum
    Private ReadOnly _ccValue As Integer

    Public ReadOnly Property DataType As SettingsCollection.SettingCollectionTypeEnum
        Get
            Return _dataType
        End Get
    End Property

    Public ReadOnly Property CCValue As Integer
        Get
            Return _ccValue
        End Get
    End Property

    ''' <summary>
    ''' Without a type argument the type is SettingsData, so New(5) equals New(5, SettingsData).
    ''' </summary>
    Public Sub New(ByVal ccValue As Integer)
        _ccValue = ccValue
        _dataType = SettingsCollection.SettingCollectionTypeEnum.SettingsData
    End Sub

    Public Sub New(ByVal ccValue As Integer, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum)
        _ccValue = ccValue
        _dataType = dataType
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        Dim retVal As Boolean = False

        If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
            Return retVal
        End If

        Dim other As DeviceCCData = CType(obj, DeviceCCData)

        If other.DataType = Me.DataType AndAlso other.CCValue = Me.CCValue Then
            retVal = True
        End If

        Return retVal

    End Function
End Class
