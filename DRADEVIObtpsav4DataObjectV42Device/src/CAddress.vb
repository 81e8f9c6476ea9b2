' Gathers address data into one object: collections of Abbr entries, group Abbr entries and
' program keys, a CAddressConfiguration for each of those three, a default address setting, a copy
' configuration and program page name information. Every member is created with the instance, so a
' new CAddress has no Nothing parts. Copy builds a fresh object and replaces each part with that
' part's Copy. Equals compares the nine parts in the same order and returns False at the first
' difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address

''' <summary>
''' Serialized under the "DataObjectV42.Device" XML namespace, so changing it means XML written
''' with the old namespace no longer matches this type.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device")> _
Public Class CAddress
#Region "全てのアドレスの集合"
    ''' <summary>
    ''' Each part is created in its field initializer, so it exists before the constructor body runs
    ''' and Copy and Equals can dereference it; only assigning Nothing through a setter breaks that.
    ''' </summary>
    Private myAbbrCollection As New CAbbrCollection
    ''' <summary>
    ''' 個別アドレス集合
    ''' </summary>
    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    Private myGroupAbbrCollection As New CGroupAbbrCollection
    ''' <summary>
    ''' グループ集合
    ''' </summary>
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property


    Private myProgramKeyCollection As New CProgramKeyCollection
    ''' <summary>
    ''' プログラムキー集合
    ''' </summary>
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal Value As CProgramKeyCollection)
            myProgramKeyCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' AbbrConfiguration, GroupAbbrConfiguration and ProgramKeyConfiguration share the
    ''' CAddressConfiguration type but are separate instances, so changing one leaves the others
    ''' untouched.
    ''' </summary>
    Private myAbbrConfiguration As New CAddressConfiguration
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property

    Private myGroupAbbrConfiguration As New CAddressConfiguration
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property

    Private myProgramKeyConfiguration As New CAddressConfiguration
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property


    ''' <summary>
    ''' The property name DefulatAddressSetting is what the XML serializer uses as the element name
    ''' by default, so renaming it changes the serialized form.
    ''' </summary>
    Private myDefulatAddressSetting As New CDefulatAddressSetting
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal Value As CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property

    Private myCopyConfiguration As New CCopyConfiguration
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed through the Parameter namespace, unlike the members taken from the Address import.
    ''' </summary>
    Private myProgramPageNameInf As New Parameter.CProgramPageNameInf
    ''' <summary>
    ''' プログラムページ名情報
    ''' </summary>
    Public Property ProgramPageNameInf() As Parameter.CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal Value As Parameter.CProgramPageNameInf)
            myProgramPageNameInf = Value
        End Set
    End Property
#End Region


    Public Sub New()
        ' Only calls the Object constructor; all field setup happens in the initializers above.
        MyBase.New()
    End Sub

    Public Function Copy() As CAddress
        Dim obj As New CAddress
        With obj
            ' Each part is copied on its own, so the assignment order does not matter. The copy
            ' holds whatever each part's Copy returns rather than this object's references.
            .AbbrCollection = Me.AbbrCollection.Copy
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy
            .AbbrConfiguration = Me.AbbrConfiguration.Copy
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy
            .CopyConfiguration = Me.CopyConfiguration.Copy
            .ProgramPageNameInf = Me.ProgramPageNameInf.Copy
        End With
        Return obj
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAddress) As Boolean

        ' objInfo must be non-Nothing, and each part's Equals decides what counts as equal for
        ' that part. A new member has to be added here and in Copy to take part in either.
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False
            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False
            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False
            If Not Me.ProgramPageNameInf.Equals(.ProgramPageNameInf) Then Return False
        End With

        Return True
    End Function
End Class
