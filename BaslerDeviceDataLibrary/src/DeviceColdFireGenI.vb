Imports System.IO

''' -----------------------------------------------------------------------
''' <summary>
'''     Implementation of ICommonDeviceData for ColdFire Gen I
''' </summary>
''' -----------------------------------------------------------------------
Public Class DeviceColdFireGenI : Implements ICommonDeviceData, IColdFireGenI, Utilities.IEventExecutor
    ''' <summary>
    ''' Compared against an element's ElementType.Name to pick metering handling: display formats
    ''' swap "R" for "M", and display ranges become selectable lists with conversion factors rather
    ''' than extra display units.
    ''' </summary>
    Const _METERING_ELEMENT_TYPE As String = "Meter Data"

    ''' <summary>
    ''' Set only by Initialize and read by ParseArchive, so Initialize has to run first or
    ''' ParseArchive fails when the file is not found.
    ''' </summary>
    Dim _archiveFileNameAndPath As String = String.Empty
    Dim _productData As AppColdFireGenI.IProduct
    ''' <summary>
    ''' Stays Nothing until ParseArchive succeeds, and is replaced by a new list on each successful
    ''' parse.
    ''' </summary>
    Dim _settings As ArrayList
    Dim _digitalPoints As DigitalPointCollection
    Dim _buildInfo As New BuildInformation
    ''' <summary>
    ''' Created once with the instance. ParseArchive appends to it without clearing it, unlike the
    ''' settings and digital point collections, which it recreates.
    ''' </summary>
    Dim _errorCodes As New ErrorCodeCollection

    Public ReadOnly Property ProductData() As AppColdFireGenI.IProduct Implements IColdFireGenI.ProductData
        Get
            Return _productData
        End Get
    End Property


    ''' <summary>
    ''' Returns False when either name equals the "&lt;NO ELEMENTS FOUND&gt;" sentinel and True
    ''' otherwise, including for empty or Nothing names.
    ''' </summary>
    Public Function IsValidSetting(ByVal objectName As String, ByVal objectElementName As String) As Boolean

        Dim bIsValid As Boolean = True

        If objectName = "<NO ELEMENTS FOUND>" _
                OrElse objectElementName = "<NO ELEMENTS FOUND>" Then
            bIsValid = False
        End If

        Return bIsValid

    End Function

    ''' <summary>
    ''' The GetPropertiesFromProductData method returns a SettingProperties 
    ''' object based on the object and element name.  All of the properties 
    ''' come directly from the device library.
    ''' </summary>
    ''' <param name="productData">Device information contained in a 
    ''' Product</param>
    ''' <param name="objectName">Name of the Object that the Element is in</param>
    ''' <param name="objectElementName">Name of the Element to process</param>
    ''' <returns>SettingProperties instance containing the properties for the 
    ''' Element.</returns>
    Public Function GetPropertiesFromProductData(ByVal productData As Basler.AppColdFireGenI.IProduct, _
                                                  ByVal objectName As String, _
                                                  ByVal objectElementName As String) As SettingProperties

        ' Returned as is when the product is Nothing or the names are invalid, with no event
        ' raised.
        Dim settingReturned As New SettingProperties

        If Not productData Is Nothing AndAlso IsValidSetting(objectName, objectElementName) Then
            Dim enumTmp As IEnumerator
            Dim attrEnumTmp As IEnumerator
            Dim displayUnitConversionAdd As Double
            Dim displayUnitConversionMult As Double
            Dim j As Integer
            Dim settingGroupData As DataObjects.SettingGroup
            Dim attribElement As Basler.AppColdFireGenI.Element
            Dim productElement As AppColdFireGenI.Element
            Dim i As Integer
            Dim enumElementAttrs As IEnumerator
            Dim elementAttr As AppColdFireGenI.ElementAttribute
            Dim listItem As AppColdFireGenI.ListMappingComponent
            Dim ranges As AppColdFireGenI.DisplayRangeAttribute
            Dim itemDisplayRange As AppColdFireGenI.DisplayRangeAttribute
            Dim productElementAttribute As AppColdFireGenI.ElementAttribute
            Dim numAttributes As Integer
            Dim attr As AppColdFireGenI.ElementAttribute
            Dim singleDisplayRange As AppColdFireGenI.DisplayRangeAttribute
            Dim bDisplayRange As AppColdFireGenI.DisplayRangeAttribute
            Dim keyValues As Hashtable
            Dim defaultValues As Hashtable
            Dim deviceObject As DataObjects.DeviceObject

            keyValues = New Hashtable
            defaultValues = New Hashtable
            ' Enumerates every element of the named object, so that all elements sharing the
            ' requested name are found and not only the first.
            enumTmp = productData.Objects(objectName).Elements.GetEnumerator

            deviceObject = New DataObjects.DeviceObject(objectName, _
                                                        objectName, _
                                                         "", _
                                                        Convert.ToUInt32(0), _
                                                         "", _
                                                         "")

            settingReturned.DeviceObject = deviceObject
            settingReturned.Name = objectElementName

            Do While enumTmp.MoveNext
                productElement = CType(enumTmp.Current, AppColdFireGenI.Element)
                If productElement.Name = objectElementName Then
                    ' A group value of -1 marks an ungrouped element, stored under key 0.
                    ' Hashtable.Add throws on a repeated key, so two same-named elements with the
                    ' same group value, or two ungrouped ones, make this method throw.
                    If productElement.Group.SettingGroupValue > -1 Then
                        keyValues.Add(productElement.Group.SettingGroupValue, productElement.Key)
                    Else
                        keyValues.Add(0, productElement.Key)
                    End If
                    'The product data object doesn't support HasDefaultValue or provide the default value,  
                    'it has to be taken from the element attributes
                    attrEnumTmp = productElement.Attributes.GetEnumerator
                    ' Only the first attribute's default is taken. The enumerator is advanced once
                    ' without checking whether an attribute exists.
                    attrEnumTmp.MoveNext()
                    elementAttr = CType(attrEnumTmp.Current, AppColdFireGenI.ElementAttribute)
                    If elementAttr.HasDefaultValue Then
                        If (productElement.Group.SettingGroupValue > -1) Then
                            defaultValues.Add(productElement.Group.SettingGroupValue, _
                                             elementAttr.DefaultValue)
                        Else
                            defaultValues.Add(0, _
                                             elementAttr.DefaultValue)
                        End If
                    End If
                End If
            Loop
            'create a string of keys and default values
            settingReturned.Key = ""
            ' Reads keys 0 to Count-1 in order, so group values are expected to run 0,1,2,…. For
            ' groups 0, 1 and 2 with keys K0, K1 and K2 the result is "K0,K1,K2". A missing group
            ' number contributes an empty entry.
            For j = 0 To keyValues.Values.Count - 1
                settingReturned.Key += CType(keyValues.Item(j), String) & ","
            Next
            settingReturned.Key = settingReturned.Key.TrimEnd(","C)

            settingReturned.DefaultValue = ""
            ' Built the same way as Key, but only groups whose first attribute has a default are
            ' counted, so these positions can differ from the key positions.
            For i = 0 To defaultValues.Values.Count - 1
                settingReturned.DefaultValue += CType(defaultValues.Item(i), String) & ","
            Next
            settingReturned.DefaultValue = settingReturned.DefaultValue.TrimEnd(","C)

            'no reason to continue if no item returned
            productElement = productData.Objects(objectName).Elements(objectElementName)
            ' A second lookup by name selects the single element whose type, access, attributes
            ' and group describe the whole setting. The collected keys and defaults above cover
            ' every group.
            If Not productElement Is Nothing Then
                attribElement = CType(productElement, Basler.AppColdFireGenI.Element)

                settingGroupData = New DataObjects.SettingGroup
                ' One SettingGroup entry is added, taken from this element's group. The other
                ' groups show up only through the comma-separated Key and DefaultValue.
                settingGroupData.SettingGroupValue = CType(attribElement.Group.SettingGroupValue, Integer)
                settingReturned.SettingGroups.Add(settingGroupData)

                ' Grouped settings get the literal suffix ".Group#". IxsatroProperty is used only
                ' for ungrouped ones.
                If attribElement.Group.SettingGroupValue > -1 Then
                    settingReturned.SettingName = String.Concat(objectName, ".", objectElementName, ".Group#")
                Else
                    If attribElement.HasIxsatroProp Then
                        settingReturned.SettingName = attribElement.IxsatroProperty
                    Else
                        settingReturned.SettingName = String.Concat(objectName, ".", objectElementName)
                    End If
                End If

                enumElementAttrs = attribElement.Attributes.GetEnumerator()
                ' Maps the library's data type name to the numeric device data type.
                settingReturned.DataType = CInt(Utilities.Types.GetDeviceDataType(attribElement.DataType.Name, True))
                settingReturned.ReadAccess = attribElement.ReadAccess.Value
                settingReturned.WriteAccess = attribElement.WriteAccess.Value
                settingReturned.Description = attribElement.Description
                ' The same -1 rule as above decides whether the setting is a single value or a
                ' member of a grouped structure.
                If attribElement.Group.SettingGroupValue = -1 Then
                    settingReturned.ObjectType = ObjectTypes.PRIMITIVE
                Else
                    settingReturned.ObjectType = ObjectTypes.STRUCTURE
                End If
                ' These fields start empty so that anything an attribute does not supply reads as
                ' "" rather than Nothing.
                settingReturned.Min = ""
                settingReturned.Max = ""
                settingReturned.Increment = ""
                settingReturned.Format = ""
                settingReturned.ProgramList = ""
                settingReturned.DeviceList = ""

                'add the element attributes
                AddElementAttributes(settingReturned, productElement)

                'Determine if we have any attributes
                numAttributes = attribElement.Attributes.Count
                ' A single attribute fills Min, Max, Increment, Unit and list data directly.
                ' Several attributes are flattened into ProgramList and DeviceList records
                ' instead. With no attributes, all of these stay empty.
                If numAttributes = 1 Then
                    enumElementAttrs.MoveNext()
                    elementAttr = CType(enumElementAttrs.Current, AppColdFireGenI.ElementAttribute)
                    settingReturned.Unit = elementAttr.Unit.Abbreviation

                    If elementAttr.HasMinimumValue Then
                        ' DirectCast succeeds only when MinimumValue already holds a String at run
                        ' time, and throws InvalidCastException otherwise. The same holds for
                        ' MaximumValue below.
                        settingReturned.Min = DirectCast(elementAttr.MinimumValue, String)
                    End If

                    If elementAttr.HasMaximumValue Then
                        settingReturned.Max = DirectCast(elementAttr.MaximumValue, String)
                    End If

                    If elementAttr.HasIncrementValue Then
                        settingReturned.Increment = elementAttr.IncrementValue
                    End If

                    If elementAttr.HasDisplayRange Then
                        ' Surrounding double quotes are stripped from the encoding. For
                        ' non-metering elements "#,##0" becomes "#0", so "#,##0.00" yields
                        ' "#0.00". For metering elements every "R" becomes "M".
                        settingReturned.Format = elementAttr.DisplayRange.IxsatroEncoding.Trim(Chr(34))

                        If attribElement.ElementType.Name = _METERING_ELEMENT_TYPE Then
                            settingReturned.Format = settingReturned.Format.Replace("R", "M")
                        Else
                            settingReturned.Format = settingReturned.Format.Replace("#,##0", "#0")
                        End If
                    End If

                    ' True only when a disable value exists and is numerically below the minimum.
                    ' For example, disable 0 with minimum 5 gives True. CDbl throws if either
                    ' value is not numeric.
                    settingReturned.NumZeroAllowed = elementAttr.HasDisableValue AndAlso elementAttr.HasMinimumValue AndAlso CDbl(elementAttr.DisableValue) < CDbl(elementAttr.MinimumValue)

                    settingReturned.ProgramList = ""
                    settingReturned.DeviceList = ""

                    ' Descriptions and device values go into two parallel comma lists, so the Nth
                    ' program entry matches the Nth device entry.
                    If elementAttr.HasListMapping Then
                        For Each listItem In elementAttr.ListMapping.Components
                            settingReturned.ProgramList += listItem.Description & ","
                            settingReturned.DeviceList += CType(listItem.Value, String) & ","
                        Next

                        settingReturned.ProgramList = settingReturned.ProgramList.TrimEnd(","C)
                        settingReturned.DeviceList = settingReturned.DeviceList.TrimEnd(","C)
                    End If

                    If attribElement.ElementType.Name = _METERING_ELEMENT_TYPE AndAlso _
                            elementAttr.HasDisplayRange Then
                        'This is where the value conversions occur for metering types with 
                        'display ranges.  Clear the lists to prevent strange values from
                        'being selectable in IXSATROPlus and set the Min, Max and Increment
                        'values so the IXSATROPlus display works correctly.
                        settingReturned.ProgramList = ""
                        settingReturned.DeviceList = ""

                        ' Each in-range display range adds its name to ProgramList and a record
                        ' "min|max|minInclusive|maxInclusive|f5|f6|unit," to DeviceList.
                        ' Out-of-range entries are skipped in both lists, so the lists stay
                        ' aligned.
                        For Each itemDisplayRange In elementAttr.DisplayRange.Ranges
                            ranges = itemDisplayRange
                            If Not itemDisplayRange.OutOfRange Then
                                settingReturned.ProgramList += ranges.Name & ","
                                settingReturned.DeviceList += ranges.MinimumValue.ToString & "|"
                                settingReturned.DeviceList += ranges.MaximumValue.ToString & "|"
                                settingReturned.DeviceList += ranges.MinimumInclusive.ToString & "|"
                                settingReturned.DeviceList += ranges.MaximumInclusive.ToString & "|"
                                ' GetConversionValues fills its third argument with the multiplier
                                ' ratio and its fourth with the offset. Here those are the two
                                ' variables as passed, written to fields five and six in that
                                ' order.
                                GetConversionValues(itemDisplayRange, elementAttr, displayUnitConversionAdd, displayUnitConversionMult)
                                settingReturned.DeviceList += displayUnitConversionAdd.ToString & "|"
                                settingReturned.DeviceList += displayUnitConversionMult.ToString & "|"
                                settingReturned.DeviceList += ranges.Unit.Abbreviation & ","
                            End If

                            ranges = Nothing
                        Next

                        settingReturned.ProgramList = settingReturned.ProgramList.TrimEnd(","C)
                        settingReturned.DeviceList = settingReturned.DeviceList.TrimEnd(","C)

                        ' Limits are cleared because the per-range records in DeviceList now carry
                        ' them.
                        settingReturned.Min = ""
                        settingReturned.Max = ""
                        settingReturned.Increment = ""

                    ElseIf elementAttr.HasDisplayRange Then
                        'Set the DisplayUnit value so that the min / max values can be
                        'validated against the entered value if the user elects to use
                        'a different display unit rather than the primary
                        For Each singleDisplayRange In elementAttr.DisplayRange.Ranges
                            ' Only ranges in a unit other than the attribute's primary unit add to
                            ' DisplayUnit. Each adds a record "abbreviation,reciprocal
                            ' multiplier,negated offset,0|".
                            bDisplayRange = singleDisplayRange
                            'Add Units
                            If Not singleDisplayRange.OutOfRange AndAlso _
                                    singleDisplayRange.Unit.Name <> elementAttr.Unit.Name Then
                                settingReturned.DisplayUnit += bDisplayRange.Unit.Abbreviation & _
                                                               ","
                                ' With a range unit of A 9/5 and B 32/1, and an attribute unit
                                ' with no conversion, the multiplier is 1.8 and the offset 32. The
                                ' record then holds 1/1.8 ≈ 0.5556 and -32.
                                GetConversionValues(singleDisplayRange, elementAttr, _
                                                    displayUnitConversionMult, displayUnitConversionAdd)
                                'factory conversion is "value * ConversionMult + ConversionAdd"
                                settingReturned.DisplayUnit += (1 / displayUnitConversionMult).ToString & _
                                                               ","
                                settingReturned.DisplayUnit += (displayUnitConversionAdd * -1).ToString & _
                                                               ","
                                ' The trailing "0|" ends each record. The final "|" is trimmed
                                ' after the loop.
                                settingReturned.DisplayUnit += "0|"
                            End If

                            bDisplayRange = Nothing
                        Next

                        settingReturned.DisplayUnit = settingReturned.DisplayUnit.TrimEnd("|"C)
                    End If

                    elementAttr = Nothing

                ElseIf numAttributes > 1 Then
                    ' Each attribute adds its name to ProgramList and a record "min|max|inc," to
                    ' DeviceList. Missing values leave their slot empty, so a minimum of 0, a
                    ' maximum of 10 and no increment give "0|10|,".
                    Do While enumElementAttrs.MoveNext()
                        attr = CType(enumElementAttrs.Current, AppColdFireGenI.ElementAttribute)
                        productElementAttribute = attr

                        settingReturned.ProgramList += productElementAttribute.Name & ","

                        settingReturned.DeviceList += IIf(productElementAttribute.HasMinimumValue, _
                                                        productElementAttribute.MinimumValue & "|", _
                                                        "|").ToString
                        settingReturned.DeviceList += IIf(productElementAttribute.HasMaximumValue, _
                                                        productElementAttribute.MaximumValue & "|", _
                                                        "|").ToString
                        settingReturned.DeviceList += IIf(productElementAttribute.HasIncrementValue, _
                                                        productElementAttribute.IncrementValue & ",", _
                                                        ",").ToString

                        ' Unit, Format and NumZeroAllowed are overwritten on every pass, so they
                        ' end up describing the last attribute only.
                        settingReturned.Unit = productElementAttribute.Unit.Abbreviation
                        'NOTE: no support for display range values in DNP Setting Grids.
                        'If needed, support should be added similar to the support provided
                        'for Modbus
                        If productElementAttribute.HasDisplayRange Then
                            settingReturned.Format = productElementAttribute.DisplayRange.IxsatroEncoding.Trim(Chr(34))

                            If attribElement.ElementType.Name = _METERING_ELEMENT_TYPE Then
                                settingReturned.Format = settingReturned.Format.Replace("R", "M")
                            Else
                                settingReturned.Format = settingReturned.Format.Replace("#,##0", "#0")
                            End If
                        End If

                        settingReturned.NumZeroAllowed = productElementAttribute.HasDisableValue AndAlso productElementAttribute.HasMinimumValue AndAlso CDbl(productElementAttribute.DisableValue) < CDbl(productElementAttribute.MinimumValue)

                        productElementAttribute = Nothing
                    Loop

                    settingReturned.ProgramList = settingReturned.ProgramList.TrimEnd(","C)
                    settingReturned.DeviceList = settingReturned.DeviceList.TrimEnd(","C)

                End If
                attribElement = Nothing
            End If

            ' The full description fields mirror the plain ones. DescriptionID is never set in
            ' this method, so FullDescriptionID copies whatever SettingProperties holds by
            ' default.
            With settingReturned
                .FullDescription = .Description
                .FullDescriptionID = .DescriptionID
            End With
            ' Raised once per successful lookup, including each call made while ParseArchive
            ' iterates elements.
            RaiseEvent SettingAdded(settingReturned)
        End If

        Return settingReturned
    End Function

    ''' <summary>
    ''' Adds one ElementAttributes entry per attribute to a freshly created Elements list, replacing
    ''' any earlier list. Values are converted with CType whether or not the attribute flags them as
    ''' present.
    ''' </summary>
    Private Sub AddElementAttributes(ByVal properties As SettingProperties, _
                                     ByVal element As AppColdFireGenI.Element)
        Dim attr As AppColdFireGenI.ElementAttribute
        Dim elementAttr As DataObjects.ElementAttributes
        Dim strRange As String

        properties.Elements = New ArrayList()

        For Each attr In element.Attributes
            elementAttr = New DataObjects.ElementAttributes
            elementAttr.DefaultValue = CType(attr.DefaultValue, String)
            elementAttr.DisableValue = CType(attr.DisableValue, String)
            elementAttr.Inc = CType(attr.IncrementValue, String)
            elementAttr.Max = CType(attr.MaximumValue, String)
            elementAttr.Min = CType(attr.MinimumValue, String)
            elementAttr.Name = attr.Name

            ' DisplayRanges holds at most one string, the whole encoding after the same
            ' quote-trimming and metering/non-metering substitutions that
            ' GetPropertiesFromProductData applies to Format.
            If attr.HasDisplayRange Then
                elementAttr.DisplayRanges = New ArrayList()
                strRange = attr.DisplayRange.IxsatroEncoding.Trim(Chr(34))

                If element.ElementType.Name = _METERING_ELEMENT_TYPE Then
                    strRange = strRange.Replace("R", "M")
                Else
                    strRange = strRange.Replace("#,##0", "#0")
                End If

                elementAttr.DisplayRanges.Add(strRange)
            End If

            properties.Elements.Add(elementAttr)
        Next
    End Sub

    ''' <summary>
    ''' Each unit's conversion gives a multiplier A_Numerator/A_Denominator and an offset
    ''' B_Numerator/B_Denominator. A unit without a conversion counts as multiplier 1 and offset 0.
    ''' The outputs combine the range unit relative to the attribute unit.
    ''' </summary>
    Private Sub GetConversionValues(ByVal rangeAttr As AppColdFireGenI.DisplayRangeAttribute, _
                                   ByVal attr As AppColdFireGenI.ElementAttribute, _
                                   ByRef conversionMult As Double, _
                                   ByRef conversionAdd As Double)
        Dim rangeConversionAdd As Double
        Dim rangeConversionMult As Double
        Dim attrConversionAdd As Double
        Dim attrConversionMult As Double

        With rangeAttr
            If .Unit.HasConversion Then
                ' Double division is used, so a zero denominator yields Infinity or NaN rather
                ' than an exception.
                rangeConversionMult = .Unit.Conversion.A_Numerator / .Unit.Conversion.A_Denominator
                rangeConversionAdd = (.Unit.Conversion.B_Numerator / .Unit.Conversion.B_Denominator)
            Else
                rangeConversionMult = 1
                rangeConversionAdd = 0
            End If

            If attr.Unit.HasConversion Then
                attrConversionMult = attr.Unit.Conversion.A_Numerator / attr.Unit.Conversion.A_Denominator
                attrConversionAdd = (attr.Unit.Conversion.B_Numerator / attr.Unit.Conversion.B_Denominator)
            Else
                attrConversionMult = 1
                attrConversionAdd = 0
            End If

            ' For an attribute multiplier of 2 with offset 4 and a range multiplier of 3 with
            ' offset 1, the multiplier is 1.5 and the offset is 1.5 × (−4) + 1 = −5.
            conversionMult = rangeConversionMult / attrConversionMult
            conversionAdd = rangeConversionMult / attrConversionMult * (-attrConversionAdd) + rangeConversionAdd
        End With
    End Sub

    ''' <summary>
    ''' The GetProperties method returns a SettingProperties object 
    ''' based on the IXSATRO component property.  All of the properties 
    ''' come directly from the device library.
    ''' </summary>
    ''' <param name="productData">Device information contained in a 
    ''' Product</param>
    ''' <param name="IXSATROPropertyName">IXSATRO PropertyName defined in the 
    ''' device library.<example>
    ''' ixsatroProperty="THLD.Threshold.W.setMag.f"
    ''' </example></param>
    ''' <returns>SettingProperties instance containing the properties for the 
    ''' Element.</returns>
    Public Function GetProperties(ByVal productData As Basler.AppColdFireGenI.IProduct, _
                        ByVal IXSATROPropertyName As String) As SettingProperties Implements IColdFireGenI.GetPropertiesFromProductData
        ' Although it is named GetProperties, this implements
        ' IColdFireGenI.GetPropertiesFromProductData. The first element whose IXSATRO property
        ' matches wins, and no match returns Nothing.
        Dim element As AppColdFireGenI.Element

        ' Enumerating productData.Elements requires a loaded product. A Nothing product throws
        ' NullReferenceException here.
        For Each element In productData.Elements
            If element.HasIxsatroProp AndAlso _
                element.IxsatroProperty = IXSATROPropertyName Then
                Return GetPropertiesFromProductData(productData, _
                                                    CType(element.Object, AppColdFireGenI.BaseObject).Name, _
                                                     element.Name)
            End If
        Next

        Return Nothing

    End Function


    ''' <summary>
    ''' Returns False when the file does not exist or loading throws. In both cases the previously
    ''' loaded product and build information are left as they were.
    ''' </summary>
    Public Function CreateNewProductData(ByVal archiveFileNameAndPath As String) As Boolean Implements IColdFireGenI.CreateNewProductData

        Try
            If (File.Exists(archiveFileNameAndPath)) Then
                Dim product As AppColdFireGenI.IProduct

                product = AppColdFireGenI.Product.CreateProduct(archiveFileNameAndPath)

                With _buildInfo
                    .Name = product.BuildInformation.ProductName
                    .Version = product.BuildInformation.Version
                    .BuildDate = product.BuildInformation.BuildDate
                    .FirmwarePartNum = product.BuildInformation.FirmwarePartNumber
                End With

                ' Assigned only after the build information is copied, so a product is stored only
                ' once its header has been read without error.
                _productData = product
            Else
                Return False
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            Return False
        End Try

        Return True

    End Function

    Event AddEventToEventsList(ByVal eventMsg As String) Implements Utilities.IEventExecutor.AddEventToEventsList
    Event AddEventToLog(ByVal eventMsg As String) Implements Utilities.IEventExecutor.AddEventToLog
    Event AddExceptionToLog(ByVal ex As Exception, ByVal updateLog As Boolean) Implements Utilities.IEventExecutor.AddExceptionToLog
    ''' <summary>
    ''' Raised by GetPropertiesFromProductData for every setting it builds.
    ''' </summary>
    Public Event SettingAdded(ByVal properties As SettingProperties) Implements ICommonDeviceData.SettingAdded

    Private _archiveFileDateStamp As String
    ''' <summary>
    ''' Stored and returned only; nothing in this class reads or sets it.
    ''' </summary>
    Public Property ArchiveFileDateStamp() As String Implements ICommonDeviceData.ArchiveFileDateStamp
        Get
            Return _archiveFileDateStamp
        End Get
        Set(ByVal value As String)
            _archiveFileDateStamp = value
        End Set
    End Property

    Public ReadOnly Property Settings() As System.Collections.ArrayList Implements ICommonDeviceData.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property DigitalPoints() As DigitalPointCollection Implements ICommonDeviceData.DigitalPoints
        Get
            Return _digitalPoints
        End Get
    End Property

    Public ReadOnly Property ErrorCodes() As Basler.DeviceDataLibrary.ErrorCodeCollection Implements ICommonDeviceData.ErrorCodes
        Get
            Return _errorCodes
        End Get
    End Property

    Public ReadOnly Property BuildInfo() As Basler.DeviceDataLibrary.BuildInformation Implements ICommonDeviceData.BuildInfo
        Get
            Return _buildInfo
        End Get
    End Property

    Public ReadOnly Property ModbusParser() As Basler.DeviceDataLibrary.ModbusParser Implements ICommonDeviceData.ModbusParser
        Get
            ' This device type provides no Modbus or DNP parser, so callers receive Nothing from
            ' both properties.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property DnpParser() As Basler.DeviceDataLibrary.DnpParser Implements ICommonDeviceData.DnpParser
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only the path is kept, and productName is not used. This must run before ParseArchive.
    ''' </summary>
    Public Sub Initialize(ByVal archiveFileNameAndPath As String, _
                            ByVal productName As String) Implements ICommonDeviceData.Initialize
        _archiveFileNameAndPath = archiveFileNameAndPath
    End Sub

    Public Sub Destroy() Implements ICommonDeviceData.Destroy
        ' Clears only the loaded product. Settings, digital points, error codes and build
        ' information keep their last values.
        _productData = Nothing
    End Sub

    ''' <summary>
    ''' Runs CreateNewProductData and then, on success, rebuilds the setting and digital point
    ''' collections from the product. Any exception is logged and turns into False.
    ''' </summary>
    Public Function ParseArchive() As Boolean Implements ICommonDeviceData.ParseArchive
        Dim success As Boolean = True
        Dim errorCode As AppColdFireGenI.ErrorCode
        Dim iterateErrors As IEnumerator
        Dim iterateSettings As IEnumerator
        Dim iterateTypes As IEnumerator
        Dim productElement As AppColdFireGenI.Element
        Dim enumDigPts As IEnumerator
        Dim objClass As Basler.AppColdFireGenI.ObjectCategory
        Dim iterateClasses As IEnumerator
        Dim productType As AppColdFireGenI.ObjectContainer
        Dim elemName As String
        Dim deviceObjName As String
        Dim settingProperties As SettingProperties
        Dim digPt As AppColdFireGenI.DigitalPoint
        Dim enum_digPtAttrs As IEnumerator
        Dim digPtAttrColl As DigitalPointAttributeCollection
        Dim categoryName As String
        Dim isLogicConfigurable As Boolean
        Dim ptType As String
        Dim dpCategory As DigitalPointCollection.DigitalPointCategory
        Dim digPtAttr As AppColdFireGenI.DigitalPointAttribute

        Try
            success = CreateNewProductData(_archiveFileNameAndPath)

            If success Then
                ' New collections are created only after the archive loads, so a failed parse
                ' leaves the earlier results in place.
                _settings = New ArrayList
                _digitalPoints = New DigitalPointCollection

                iterateClasses = _productData.ObjectCategories.GetEnumerator
                While iterateClasses.MoveNext
                    objClass = CType(iterateClasses.Current, AppColdFireGenI.ObjectCategory)
                    iterateTypes = objClass.Objects.GetEnumerator
                    While iterateTypes.MoveNext
                        productType = CType(iterateTypes.Current, AppColdFireGenI.ObjectContainer)
                        iterateSettings = productType.Elements.GetEnumerator
                        enumDigPts = productType.DigitalPoints.GetEnumerator
                        While iterateSettings.MoveNext
                            productElement = CType(iterateSettings.Current, AppColdFireGenI.Element)
                            deviceObjName = CType(productType, AppColdFireGenI.BaseObject).Name
                            elemName = CType(productElement, AppColdFireGenI.BaseObject).Name
                            ' The object and element names go through the overload that uses
                            ' _productData, which CreateNewProductData has just set.
                            settingProperties = GetPropertiesFromProductData(deviceObjName, elemName)
                            _settings.Add(settingProperties)
                        End While
                        'process digital point data

                        While enumDigPts.MoveNext
                            digPt = CType(enumDigPts.Current, AppColdFireGenI.DigitalPoint)
                            digPtAttrColl = New DigitalPointAttributeCollection
                            enum_digPtAttrs = digPt.Attributes.GetEnumerator
                            ' A point counts as logic configurable when any of its attributes is
                            ' named "Logic Usable". All attributes are recorded regardless.
                            isLogicConfigurable = False
                            While enum_digPtAttrs.MoveNext
                                digPtAttr = CType(enum_digPtAttrs.Current, AppColdFireGenI.DigitalPointAttribute)
                                digPtAttrColl.Add(digPtAttr.Name, digPtAttr.Description)
                                If digPtAttr.Name = "Logic Usable" Then
                                    isLogicConfigurable = True
                                End If
                            End While

                            ' categoryName stays empty and is passed as is. The category's details
                            ' travel in dpCategory instead.
                            categoryName = String.Empty
                            ptType = "Input"
                            dpCategory = New DigitalPointCollection.DigitalPointCategory


                            With dpCategory
                                If digPt.IsOutput Then
                                    ptType = "Output"
                                End If
                                .Name = digPt.Category.Name
                                .Description = digPt.Category.Description
                                .Abbreviation = digPt.Category.Abbreviation
                            End With

                            ' digPt.Name is passed in two argument positions. The point type is
                            ' "Output" when IsOutput is set and "Input" otherwise.
                            _digitalPoints.Add(digPt.PointNumber, _
                                                digPt.Name, _
                                                digPt.FirmwareName, _
                                                categoryName, _
                                                digPt.Name, _
                                                ptType, _
                                                digPt.IsOutput, _
                                                isLogicConfigurable, _
                                                "", _
                                                digPtAttrColl, _
                                                dpCategory)
                        End While

                    End While
                End While

                ' Error codes are appended after every category has been walked, keyed by their
                ' numeric ErrorValue.
                iterateErrors = _productData.ErrorCodes.GetEnumerator

                While iterateErrors.MoveNext
                    errorCode = CType(iterateErrors.Current, AppColdFireGenI.ErrorCode)

                    _errorCodes.Add(errorCode.ErrorValue, _
                                    CType(errorCode, AppColdFireGenI.BaseObject).Name, _
                                    CType(errorCode, AppColdFireGenI.BaseObject).Description)
                End While
            End If

        Catch ex As Exception
            ' Reported with updateLog set to True, and the method returns False rather than
            ' rethrowing.
            RaiseEvent AddExceptionToLog(ex, True)
            Return False
        End Try

        Return success

    End Function

    ''' <summary>
    ''' Does nothing but post a not-implemented message to the events list and return False, and
    ''' Deserialize behaves the same way.
    ''' </summary>
    Public Function Serialize(ByVal fileName As String) As Boolean Implements ICommonDeviceData.Serialize
        RaiseEvent AddEventToEventsList( _
                    String.Format("{0}: {1}", "ICommonDeviceData Not Implemented", "Serialize"))
        Return False
    End Function

    Public Function Deserialize(ByVal fileName As String) As Boolean Implements ICommonDeviceData.Deserialize
        RaiseEvent AddEventToEventsList( _
                    String.Format("{0}: {1}", "ICommonDeviceData Not Implemented", "Deserialize"))
        Return False
    End Function

    ''' <summary>
    ''' The single-name overload searches by IXSATRO property on the loaded product.
    ''' </summary>
    Public Function GetPropertiesFromProductData(ByVal IXSATROPropertyName As String) As SettingProperties Implements ICommonDeviceData.GetPropertiesFromProductData
        ' Searches the loaded product. Before a successful load this throws, and it returns
        ' Nothing when no element carries the IXSATRO property.
        Return GetProperties(_productData, IXSATROPropertyName)

    End Function

    Public Function GetPropertiesFromProductData(ByVal objectName As String, ByVal objectElementName As String) As SettingProperties Implements ICommonDeviceData.GetPropertiesFromProductData
        ' Uses the product loaded by CreateNewProductData. With none loaded, the three-argument
        ' overload returns an empty SettingProperties.
        Return GetPropertiesFromProductData(_productData, objectName, objectElementName)
    End Function

End Class
