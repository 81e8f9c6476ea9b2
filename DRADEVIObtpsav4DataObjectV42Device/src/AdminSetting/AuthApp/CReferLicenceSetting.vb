Namespace AdminSetting.AuthApp
    ''' <summary>
    ''' The reference licence groups in the form the plug-in hands to the authentication
    ''' application.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.AuthApp")> _
    Public Class CReferLicenceSetting

        Private myReferLicenceGroupList As New CReferLicenceGroupListAuthApp

        Public Property ReferLicenceGroupList() As CReferLicenceGroupListAuthApp
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As CReferLicenceGroupListAuthApp)
                myReferLicenceGroupList = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The groups, and ArraySize, which the sender sets to 0 to send an explicitly empty list.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.AuthApp")> _
    Public Class CReferLicenceGroupListAuthApp

        Private myArraySize As Integer
        Private myReferLicenceGroups As New List(Of AddressbookAuthApp.CReferLicenceGroupAddressBookAuthApp)

        Public Property ArraySize() As Integer
            Get
                Return myArraySize
            End Get
            Set(ByVal Value As Integer)
                myArraySize = Value
            End Set
        End Property

        Public ReadOnly Property ReferLicenceGroups() As List(Of AddressbookAuthApp.CReferLicenceGroupAddressBookAuthApp)
            Get
                Return myReferLicenceGroups
            End Get
        End Property

    End Class
End Namespace
