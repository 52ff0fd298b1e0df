' Stores DigitalPoint records in a dictionary keyed by their integer BPI, together with the
' DigitalPointCategory type that a point can reference. Points enter only through the two Add
' overloads, which both key by BPI and reject a BPI already present. The default indexer then
' reads or replaces entries by that same integer. Each point may carry a
' DigitalPointAttributeCollection and a category, and either may be left as Nothing.
Imports System.Collections

<Serializable()> Public Class DigitalPointCollection
    Inherits DictionaryBase
#Region " Types "
    ''' <summary>
    ''' Plain holder of a category's name, description and abbreviation; DigitalPoint references it
    ''' through DPCategory.
    ''' </summary>
    <Serializable()> Public Class DigitalPointCategory

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        Private _name As String
        Public Property Description() As String
            Get
                Return _desc
            End Get
            Set(ByVal value As String)
                _desc = value
            End Set
        End Property
        Private _desc As String
        Public Property Abbreviation() As String
            Get
                Return _abbrev
            End Get
            Set(ByVal value As String)
                _abbrev = value
            End Set
        End Property
        Private _abbrev As String
    End Class
    <Serializable()> Public Class DigitalPoint
        ''' <summary>
        ''' BPI reads -1 and the text fields read as empty strings until assigned. Attributes and
        ''' category begin as Nothing. Description is not set here, so it stays Nothing until
        ''' assigned.
        ''' </summary>
        Public Sub New()
            _bpi = -1
            _instanceName = String.Empty
            _firmwareName = String.Empty
            _group = String.Empty
            _name = String.Empty
            _dPType = String.Empty
            _dPAttrs = Nothing
            _dPCat = Nothing
            _isOutput = False
            _isLogicUsable = False
        End Sub
        ''' <summary>
        ''' The value of BPI at the moment the point is added becomes its key in
        ''' DigitalPointCollection. Changing it afterwards does not re-key the stored entry.
        ''' </summary>
        Public Property BPI() As Integer
            Get
                Return _bpi
            End Get
            Set(ByVal value As Integer)
                _bpi = value
            End Set
        End Property
        Private _bpi As Integer
        Public Property InstanceName() As String
            Get
                Return _instanceName
            End Get
            Set(ByVal value As String)
                _instanceName = value
            End Set
        End Property
        Private _instanceName As String
        Public Property FirmwareName() As String
            Get
                Return _firmwareName
            End Get
            Set(ByVal value As String)
                _firmwareName = value
            End Set
        End Property
        Private _firmwareName As String
        Public Property Group() As String
            Get
                Return _group
            End Get
            Set(ByVal value As String)
                _group = value
            End Set
        End Property
        Private _group As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        Private _name As String
        Public Property DPType() As String
            Get
                Return _dPType
            End Get
            Set(ByVal value As String)
                _dPType = value
            End Set
        End Property
        Private _dPType As String
        ''' <summary>
        ''' May be Nothing, both after construction and when the long Add overload is called without
        ''' dPAttrs.
        ''' </summary>
        Public Property DPAttributes() As DigitalPointAttributeCollection
            Get
                Return _dPAttrs
            End Get
            Set(ByVal value As DigitalPointAttributeCollection)
                _dPAttrs = value
            End Set
        End Property
        Private _dPAttrs As DigitalPointAttributeCollection
        Public Property DPCategory() As DigitalPointCategory
            Get
                Return _dPCat
            End Get
            Set(ByVal value As DigitalPointCategory)
                _dPCat = value
            End Set
        End Property
        Private _dPCat As DigitalPointCategory
        Public Property IsOutput() As Boolean
            Get
                Return _isOutput
            End Get
            Set(ByVal value As Boolean)
                _isOutput = value
            End Set
        End Property
        Private _isOutput As Boolean
        Public Property IsLogicUsable() As Boolean
            Get
                Return _isLogicUsable
            End Get
            Set(ByVal value As Boolean)
                _isLogicUsable = value
            End Set
        End Property
        Private _isLogicUsable As Boolean
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property
        Private _description As String
    End Class
#End Region
    ''' <summary>
    ''' Both get and set look up by BPI and throw if it is absent, so the setter can only replace an
    ''' existing point, never add one. The replacement is stored under bpi even if Value.BPI
    ''' differs.
    ''' </summary>
    Default Public Property Item(ByVal bpi As Integer) As DigitalPoint
        Get
            If Dictionary.Contains(bpi) Then
                Return CType(Dictionary(bpi), DigitalPoint)
            Else
                Throw New Exception(String.Format("BPI '{0}' does not exist in DigitalPointCollection.", _
                                                   bpi))
            End If
        End Get

        Set(ByVal Value As DigitalPoint)
            If Dictionary.Contains(bpi) Then
                Try
                    Dictionary(bpi) = Value
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Throw New Exception(String.Format("BPI '{0}' does not exist in DigitalPointCollection.", _
                                                   bpi))
            End If
        End Set
    End Property
    Public ReadOnly Property Items() As ICollection
        Get
            ' Enumerates the stored DigitalPoint objects in Hashtable order, not in BPI or
            ' insertion order.
            Return Dictionary.Values
        End Get
    End Property
    ''' <summary>
    ''' Keys by dp.BPI as it is now. A BPI already in the collection makes Dictionary.Add throw. A
    ''' point left at the constructor default is stored under -1.
    ''' </summary>
    Public Sub Add(ByVal dp As DigitalPoint)
        Dictionary.Add(dp.BPI, dp)
    End Sub
    Public Sub Add(ByVal bpi As Integer, _
                   ByVal instanceName As String, _
                   ByVal firmwareName As String, _
                   ByVal group As String, _
                   ByVal name As String, _
                   ByVal dPType As String, _
                   ByVal isOutput As Boolean, _
                   ByVal isLogicUsable As Boolean, _
                   ByVal description As String, _
                   Optional ByVal dPAttrs As DigitalPointAttributeCollection = Nothing, _
                   Optional ByVal dPCategory As DigitalPointCategory = Nothing)
        ' Builds the point field by field. The optional attributes and category go in unchanged,
        ' so omitting them leaves Nothing in DPAttributes and DPCategory.
        Dim dp As New DigitalPoint
        With dp
            .BPI = bpi
            .InstanceName = instanceName
            .FirmwareName = firmwareName
            .Group = group
            .Name = name
            .DPType = dPType
            .DPAttributes = dPAttrs
            .DPCategory = dPCategory
            .IsOutput = isOutput
            .IsLogicUsable = isLogicUsable
            .Description = description
        End With
        ' A second point with the same BPI throws here, after the new point has been built but
        ' before anything is stored.
        Dictionary.Add(dp.BPI, dp)
    End Sub
    Public Function ContainsKey(ByVal bpi As Integer) As Boolean
        If Dictionary.Contains(bpi) Then Return True
        Return False
    End Function

End Class
