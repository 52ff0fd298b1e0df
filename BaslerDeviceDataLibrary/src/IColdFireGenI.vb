''' <summary>
''' ColdFire Gen I data: the product read by BaslerAppColdFireGenI from the archive.
''' </summary>
Public Interface IColdFireGenI

    ReadOnly Property ProductData() As AppColdFireGenI.IProduct
    Function CreateNewProductData(ByVal archiveFileNameAndPath As String) As Boolean
    Function GetPropertiesFromProductData(ByVal productData As AppColdFireGenI.IProduct, ByVal IXSATROPropertyName As String) As SettingProperties

End Interface
