' Bundles a device's address data, three collections and five settings objects, into one
' XML-serializable object. The parameterless constructor fills all eight parts, which gives
' XmlSerializer the constructor it needs. Copy and Equals depend on every part being present,
' because they call each part's own Copy or Equals without null checks. Copy assembles a new
' CAddress from the parts' copies, and Equals compares the parts in declaration order and stops at
' the first one that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

''' <summary>
''' Obj[Address]
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObject.Device")> _
Public Class CAddress

#Region "PrivateField"

    ''' <summary>
    ''' All eight fields begin as Nothing and are replaced by the constructor. Setting any property
    ''' to Nothing afterwards makes Copy and Equals throw NullReferenceException.
    ''' </summary>
    Private myAbbrCollection As CAbbrCollection = Nothing
    Private myGroupAbbrCollection As CGroupAbbrCollection = Nothing
    Private myProgramKeyCollection As CProgramKeyCollection = Nothing
    ''' <summary>
    ''' The three configuration fields share one type; this one names it in full while the other two
    ''' use the imported short name.
    ''' </summary>
    Private myAbbrConfiguration As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAddressConfiguration = Nothing
    Private myGroupAbbrConfiguration As CAddressConfiguration = Nothing
    Private myProgramKeyConfiguration As CAddressConfiguration = Nothing
    Private myDefulatAddressSetting As CDefulatAddressSetting = Nothing
    Private myCopyConfiguration As CCopyConfiguration = Nothing

#End Region

#Region "Accessor"

    ''' <summary>
    ''' AbbrCollection
    ''' </summary>
    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return (myAbbrCollection)
        End Get
        Set(ByVal Value As CAbbrCollection)
            myAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' GroupAbbrCollection
    ''' </summary>
    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return myGroupAbbrCollection
        End Get
        Set(ByVal Value As CGroupAbbrCollection)
            myGroupAbbrCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' ProgramKeyCollection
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
    ''' AbbrConfiguration
    ''' </summary>
    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return myAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' GroupAbbrConfiguration
    ''' </summary>
    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return myGroupAbbrConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myGroupAbbrConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' ProgramKeyConfiguration
    ''' </summary>
    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return myProgramKeyConfiguration
        End Get
        Set(ByVal Value As CAddressConfiguration)
            myProgramKeyConfiguration = Value
        End Set
    End Property

    ''' <summary>
    ''' DefulatAddressSetting
    ''' </summary>
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return (myDefulatAddressSetting)
        End Get
        Set(ByVal Value As CDefulatAddressSetting)
            myDefulatAddressSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' CopyConfiguration
    ''' </summary>
    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return (myCopyConfiguration)
        End Get
        Set(ByVal Value As CCopyConfiguration)
            myCopyConfiguration = Value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constractor(none parameter)
    ''' </summary>
    Public Sub New()
        ' Every part is built here, so a new CAddress can go straight into Copy, Equals or XML
        ' serialization.
        myAbbrCollection = New CAbbrCollection()
        myGroupAbbrCollection = New CGroupAbbrCollection()
        myProgramKeyCollection = New CProgramKeyCollection()
        myAbbrConfiguration = New CAddressConfiguration()
        myGroupAbbrConfiguration = New CAddressConfiguration()
        myProgramKeyConfiguration = New CAddressConfiguration()
        myDefulatAddressSetting = New CDefulatAddressSetting()
        myCopyConfiguration = New CCopyConfiguration()
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAddress
        ' The new object's constructor builds eight default parts that the With block then
        ' discards, replacing each with a copy of this object's part as read through its property.
        Dim newObj As New CAddress()
        With newObj
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()
            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()
            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()
            .CopyConfiguration = Me.CopyConfiguration.Copy()
        End With
        Copy = newObj
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            ' objInfo must not be Nothing, as With dereferences it. Each comparison delegates to
            ' the part's own Equals, so those types decide what counts as equal, including whether
            ' collection order matters. The first False returns without checking later parts.
            If (Not (Me.AbbrCollection.Equals(.AbbrCollection))) Then
                Return False
            End If
            If (Not (Me.GroupAbbrCollection.Equals(.GroupAbbrCollection))) Then
                Return False
            End If
            If (Not (Me.ProgramKeyCollection.Equals(.ProgramKeyCollection))) Then
                Return False
            End If
            If (Not (Me.AbbrConfiguration.Equals(.AbbrConfiguration))) Then
                Return False
            End If
            If (Not (Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration))) Then
                Return False
            End If
            If (Not (Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration))) Then
                Return False
            End If
            If (Not (Me.DefulatAddressSetting.Equals(.DefulatAddressSetting))) Then
                Return False
            End If
            If (Not (Me.CopyConfiguration.Equals(.CopyConfiguration))) Then
                Return False
            End If
        End With
        Equals = (True)
    End Function
#End Region

End Class
