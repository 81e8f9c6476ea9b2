' Bundles the device's address data into one object serialized under the DataObjectV23.Device XML
' namespace: three collections, three CAddressConfiguration parts, a default address setting and a
' copy configuration. The constructor creates every part. Copy sets each property of a new
' CAddress from that part's own Copy, and Equals compares the parts in declaration order and stops
' at the first difference. Both Copy and Equals assume that every part on both objects is set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Constraints

<XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CAddress
    Private myAbbrCollection As CAbbrCollection
    Private myGroupAbbrCollection As CGroupAbbrCollection
    Private myProgramKeyCollection As CProgramKeyCollection
    ''' <summary>
    ''' The three configurations share one type but are created as separate instances, so a change
    ''' through one property does not show through the others.
    ''' </summary>
    Private myAbbrConfiguration As CAddressConfiguration
    Private myGroupAbbrConfiguration As CAddressConfiguration
    Private myProgramKeyConfiguration As CAddressConfiguration
    Private myDefulatAddressSetting As CDefulatAddressSetting
    Private myCopyConfiguration As CCopyConfiguration

    ''' <summary>
    ''' Creating every part here lets Copy and Equals use each property without a Nothing check. The
    ''' XML serializer also calls this constructor before it sets properties.
    ''' </summary>
    Public Sub New()
        Me.myAbbrCollection = New CAbbrCollection()
        Me.myGroupAbbrCollection = New CGroupAbbrCollection()
        Me.myProgramKeyCollection = New CProgramKeyCollection()

        Me.myAbbrConfiguration = New CAddressConfiguration()
        Me.myGroupAbbrConfiguration = New CAddressConfiguration()
        Me.myProgramKeyConfiguration = New CAddressConfiguration()

        Me.myDefulatAddressSetting = New CDefulatAddressSetting()

        Me.myCopyConfiguration = New CCopyConfiguration()
    End Sub

    ''' <summary>
    ''' Each property of the result is set from that part's Copy, never from the reference held
    ''' here.
    ''' </summary>
    Public Function Copy() As CAddress
        Dim objInfo As New CAddress()

        With objInfo
            .AbbrCollection = Me.AbbrCollection.Copy()
            .GroupAbbrCollection = Me.GroupAbbrCollection.Copy()
            .ProgramKeyCollection = Me.ProgramKeyCollection.Copy()

            .AbbrConfiguration = Me.AbbrConfiguration.Copy()
            .GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy()
            .ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy()

            .DefulatAddressSetting = Me.DefulatAddressSetting.Copy()

            .CopyConfiguration = Me.CopyConfiguration.Copy()

        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' The argument must not be Nothing, because .AbbrCollection is read from it without a check.
    ''' The first part that differs ends the comparison with False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAddress) As Boolean
        With objInfo
            If Not Me.AbbrCollection.Equals(.AbbrCollection) Then
                Return False
            End If

            If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then
                Return False
            End If

            If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then
                Return False
            End If

            If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then
                Return False
            End If

            If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then
                Return False
            End If

            If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then
                Return False
            End If

            If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then
                Return False
            End If

            If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then
                Return False
            End If

        End With
        Return True
    End Function

    Public Property AbbrCollection() As CAbbrCollection
        Get
            Return Me.myAbbrCollection
        End Get
        Set(ByVal value As CAbbrCollection)
            Me.myAbbrCollection = value
        End Set
    End Property

    Public Property GroupAbbrCollection() As CGroupAbbrCollection
        Get
            Return Me.myGroupAbbrCollection
        End Get
        Set(ByVal value As CGroupAbbrCollection)
            Me.myGroupAbbrCollection = value
        End Set
    End Property

    Public Property ProgramKeyCollection() As CProgramKeyCollection
        Get
            Return Me.myProgramKeyCollection
        End Get
        Set(ByVal value As CProgramKeyCollection)
            Me.myProgramKeyCollection = value
        End Set
    End Property

    Public Property AbbrConfiguration() As CAddressConfiguration
        Get
            Return Me.myAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            Me.myAbbrConfiguration = value
        End Set
    End Property

    Public Property GroupAbbrConfiguration() As CAddressConfiguration
        Get
            Return Me.myGroupAbbrConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            Me.myGroupAbbrConfiguration = value
        End Set
    End Property

    Public Property ProgramKeyConfiguration() As CAddressConfiguration
        Get
            Return Me.myProgramKeyConfiguration
        End Get
        Set(ByVal value As CAddressConfiguration)
            Me.myProgramKeyConfiguration = value
        End Set
    End Property

    ''' <summary>
    ''' The XML element name comes from this property name, so renaming the property changes what is
    ''' written and read.
    ''' </summary>
    Public Property DefulatAddressSetting() As CDefulatAddressSetting
        Get
            Return Me.myDefulatAddressSetting
        End Get
        Set(ByVal value As CDefulatAddressSetting)
            Me.myDefulatAddressSetting = value
        End Set
    End Property

    Public Property CopyConfiguration() As CCopyConfiguration
        Get
            Return Me.myCopyConfiguration
        End Get
        Set(ByVal value As CCopyConfiguration)
            Me.myCopyConfiguration = value
        End Set
    End Property

End Class
