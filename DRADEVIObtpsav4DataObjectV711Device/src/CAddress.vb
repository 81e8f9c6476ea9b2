' Holds the address part of one device's data: three entry collections, a separate
' CAddressConfiguration for each of them, a default address setting, a copy configuration and
' program page name information. The constructor fills every part with a new object, and Copy and
' Equals rely on that, since both call into each part without a Nothing check. Copy builds an
' independent tree by asking each part for its own Copy. Equals walks the same nine parts in the
' same order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address

''' <summary>
''' Every public property is read/write over a private field, so XmlSerializer can write and rebuild
''' each of the nine parts. A setter stores the object it is given, so the caller and this instance
''' then share that part.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace := "DataObjectV711.Device")> Public Class CAddress
    Private myAbbrCollection As CAbbrCollection
    Private myGroupAbbrCollection As CGroupAbbrCollection
    Private myProgramKeyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Abbr, group abbr and program key each get their own configuration instance from the
    ''' constructor, so editing one through its property leaves the other two unchanged.
    ''' </summary>
    Private myAbbrConfiguration As CAddressConfiguration
    Private myGroupAbbrConfiguration As CAddressConfiguration
    Private myProgramKeyConfiguration As CAddressConfiguration
    Private myDefulatAddressSetting As CDefulatAddressSetting
    Private myCopyConfiguration As CCopyConfiguration

    Private myProgramPageNameInf As Address.Parameter.CProgramPageNameInf

    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    Public Property ProgramPageNameInf() As Address.Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Address.Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property

    Public Sub New()
        Me.myAbbrCollection = New CAbbrCollection
        Me.myGroupAbbrCollection = New CGroupAbbrCollection
        Me.myProgramKeyCollection = New CProgramKeyCollection
        Me.myAbbrConfiguration = New CAddressConfiguration
        Me.myGroupAbbrConfiguration = New CAddressConfiguration
        Me.myProgramKeyConfiguration = New CAddressConfiguration
        Me.myDefulatAddressSetting = New CDefulatAddressSetting
        Me.myCopyConfiguration = New CCopyConfiguration
        Me.myProgramPageNameInf = New Address.Parameter.CProgramPageNameInf
    End Sub

    ''' <summary>
    ''' The parts that New creates are thrown away and replaced by copies of Me's parts. If any part
    ''' of Me has been set to Nothing, its Copy call throws NullReferenceException.
    ''' </summary>
    Public Function Copy() As CAddress
        Dim obj As CAddress

        obj = New CAddress
        obj.AbbrCollection = Me.AbbrCollection.Copy()
        obj.GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
        obj.ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
        obj.AbbrConfiguration = Me.AbbrConfiguration.Copy()
        obj.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
        obj.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
        obj.DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
        obj.CopyConfiguration = Me.CopyConfiguration.Copy()
        obj.ProgramPageNameInf = Me.ProgramPageNameInf.Copy()

        Return obj
    End Function

    ''' <summary>
    ''' This overloads Object.Equals rather than overriding it, so Object.Equals and list lookups
    ''' keep reference equality. objInfo must not be Nothing. Whether two parts count as equal is
    ''' decided entirely by each part's own Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            If Me.AbbrCollection.Equals(.AbbrCollection) = False Then Return False
            If Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) = False Then Return False
            If Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) = False Then Return False
            If Me.AbbrConfiguration.Equals(.AbbrConfiguration) = False Then Return False
            If Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) = False Then Return False
            If Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) = False Then Return False
            If Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) = False Then Return False
            If Me.CopyConfiguration.Equals(.CopyConfiguration) = False Then Return False
            If Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) = False Then Return False
        End With

        Return True
    End Function

End Class
