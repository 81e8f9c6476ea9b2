' Gathers a device's address data into one object: three address collections, three address
' configurations, a default address setting, a copy configuration and program page names. The
' constructor creates every part. Copy rebuilds a new instance by asking each part for its own
' Copy, and Equals asks each part, in a fixed order, to compare itself with the matching part of
' the other object. The part types come from the imported Address and Address.Parameter
' namespaces, so how deep each copy goes and what each comparison checks is decided by those
' types.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter

''' <summary>
''' The XmlType namespace places this type's XML under DataObjectV345.Device, and XmlSerializer
''' needs the public parameterless constructor below to build it.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device")> _
Public Class CAddress

    Private myAbbrCollection As CAbbrCollection
    Private myGroupAbbrCollection As CGroupAbbrCollection
    Private myProgramKeyCollection As CProgramKeyCollection
    ''' <summary>
    ''' Three fields share the CAddressConfiguration type, and the constructor gives each its own
    ''' instance, so changing one does not change the others.
    ''' </summary>
    Private myAbbrConfiguration As CAddressConfiguration
    Private myGroupAbbrConfiguration As CAddressConfiguration
    Private myProgramKeyConfiguration As CAddressConfiguration
    ''' <summary>
    ''' XmlSerializer uses the property name DefulatAddressSetting, spelled as it stands, as the
    ''' default element name, so renaming it changes the serialized form.
    ''' </summary>
    Private myDefulatAddressSetting As CDefulatAddressSetting
    Private myCopyConfiguration As CCopyConfiguration
    Private myProgramPageNameInf As CProgramPageNameInf

    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return myAbbrCollection
        End Get
        Set(ByVal value As CAbbrCollection)
            myAbbrCollection = value
        End Set
    End Property
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal value As CGroupAbbrCollection)
            myGroupAbbrCollection = value
        End Set
    End Property
    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return myProgramKeyCollection
        End Get
        Set(ByVal value As CProgramKeyCollection)
            myProgramKeyCollection = value
        End Set
    End Property
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myAbbrConfiguration = value
        End Set
    End Property
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myGroupAbbrConfiguration = value
        End Set
    End Property
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            myProgramKeyConfiguration = value
        End Set
    End Property
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return myDefulatAddressSetting
        End Get
        Set(ByVal value As CDefulatAddressSetting)
            myDefulatAddressSetting = value
        End Set
    End Property
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return myCopyConfiguration
        End Get
        Set(ByVal value As CCopyConfiguration)
            myCopyConfiguration = value
        End Set
    End Property
    Public Property ProgramPageNameInf() As CProgramPageNameInf
        Get
            Return myProgramPageNameInf
        End Get
        Set(ByVal value As CProgramPageNameInf)
            myProgramPageNameInf = value
        End Set
    End Property

    ''' <summary>
    ''' Creating every part here means neither Copy nor Equals meets Nothing on a new or
    ''' deserialized object. A part later set to Nothing through its property raises
    ''' NullReferenceException when that part is reached.
    ''' </summary>
    Public Sub New()
        myAbbrCollection = New CAbbrCollection
        myGroupAbbrCollection = New CGroupAbbrCollection
        myProgramKeyCollection = New CProgramKeyCollection
        myAbbrConfiguration = New CAddressConfiguration
        myGroupAbbrConfiguration = New CAddressConfiguration
        myProgramKeyConfiguration = New CAddressConfiguration
        myDefulatAddressSetting = New CDefulatAddressSetting
        myCopyConfiguration = New CCopyConfiguration
        myProgramPageNameInf = New CProgramPageNameInf

    End Sub

    ''' <summary>オブジェクト複製</summary>
    ''' <remarks></remarks>
    Public Function Copy() As CAddress

        ' temp already holds default parts from its constructor. Each one is then replaced by the
        ' Copy of this object's matching part, so those defaults are discarded.
        Dim temp As CAddress = New CAddress

        With temp
            .AbbrCollection = AbbrCollection.Copy
            .GroupAbbrCollection = GroupAbbrCollection.Copy
            .ProgramKeyCollection = ProgramKeyCollection.Copy
            .AbbrConfiguration = AbbrConfiguration.Copy
            .GroupAbbrConfiguration = GroupAbbrConfiguration.Copy
            .ProgramKeyConfiguration = ProgramKeyConfiguration.Copy
            .DefulatAddressSetting = DefulatAddressSetting.Copy
            .CopyConfiguration = CopyConfiguration.Copy
            .ProgramPageNameInf = ProgramPageNameInf.Copy
        End With

        Return temp

    End Function

    ''' <summary>等価比較</summary>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean

        ' The first part that differs returns False, and later parts are not compared. A Nothing
        ' argument raises NullReferenceException at the first dotted access.
        With objInfo
            If Not AbbrCollection.Equals(.AbbrCollection) Then
                Return False
            ElseIf Not GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return False
            ElseIf Not ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return False
            ElseIf Not AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return False
            ElseIf Not GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return False
            ElseIf Not ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return False
            ElseIf Not DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return False
            ElseIf Not CopyConfiguration.Equals(.CopyConfiguration) Then
                Return False
            ElseIf Not ProgramPageNameInf.Equals(.ProgramPageNameInf) Then
                Return False
            End If
        End With

        Return True

    End Function


End Class
