''' <summary>
''' Splits the single GrowOnly of IColumnContainer into separate width and height settings.
''' </summary>
Public Interface IGrowOnly

    ''' <summary>
    ''' If true, the control should not reduce in width when containing controls are made invisible
    ''' </summary>
    Property GrowOnlyWidth() As Boolean

    ''' <summary>
    ''' If true, the control should not reduce in height when containing controls are made invisible
    ''' </summary>
    Property GrowOnlyHeight() As Boolean

End Interface
