' Defines two XML-serializable holders. The first pairs a network fax report with a network fax
' setting, and the second is that setting, made of a type string, a SIP fax object and a mono
' compression string. Neither class has Copy or Equals. Each instance creates its own report,
' setting and SIP fax objects at construction, so new instances never share these sub-objects.
Namespace AdminSetting.AuthApp
    ''' <summary>
    ''' The network fax report and setting in the form the plug-in hands to the authentication
    ''' application.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.AuthApp")> _
    Public Class CNetworkFaxAuthApp

        Private myReport As New Permanent.Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSettingAuthApp

        Public Property Report() As Permanent.Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Permanent.Parameter.CNetworkFaxReport)
                ' The setter stores the given object as is, so assigning one report to two holders
                ' makes them share it, and Nothing is accepted.
                myReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSettingAuthApp
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSettingAuthApp)
                myNetworkFaxSetting = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Type (one of the CNetworkFaxSetting.TypeInfo_ values), the SIP fax adapter and the mono
    ''' compression.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.AuthApp")> _
    Public Class CNetworkFaxSettingAuthApp

        ''' <summary>
        ''' Type and CompressMono start from the constants CNetworkFaxSetting.TypeInfo_None and
        ''' CompressMono_Mh, so a new instance serializes with those values rather than with empty
        ''' strings.
        ''' </summary>
        Private myType As String = Permanent.Parameter.CNetworkFaxSetting.TypeInfo_None
        Private mySipFax As New Permanent.Parameter.CSipFax
        Private myCompressMono As String = Permanent.Parameter.CNetworkFaxSetting.CompressMono_Mh

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property SipFax() As Permanent.Parameter.CSipFax
            Get
                Return mySipFax
            End Get
            Set(ByVal Value As Permanent.Parameter.CSipFax)
                ' Like the other setters here, this stores the reference unchanged, so the SIP fax
                ' object stays shared with whoever supplied it.
                mySipFax = Value
            End Set
        End Property

        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property

    End Class
End Namespace
