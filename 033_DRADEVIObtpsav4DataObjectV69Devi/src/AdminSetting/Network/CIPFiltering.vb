' Holds the IP address and packet filtering settings as an XML-serializable object. It has four
' nested rule objects (IPv4 and IPv6 admission and rejection), a packet filtering object, and two
' On/Off switches kept as text. XmlSerializer writes the String properties, while the Boolean Is*
' properties are XmlIgnore views that translate to and from COMMON_ON and COMMON_OFF. Copy and
' Equals walk the same seven serialized members in the same order and hand each nested object to
' its own Copy or Equals. The two packet-filter check totals sit outside serialization, copying
' and comparison, and their setters must run before their getters are read.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Filteringクラス
    ''' </summary>
    <XmlType(TypeName:="Filtering")>
    Public Class CIPFiltering

        ''' <summary>
        ''' Admission
        ''' </summary>
        Private myAdmission As CAdmission = New CAdmission
        ''' <summary>
        ''' Rejection
        ''' </summary>
        Private myRejection As CRejection = New CRejection
        ''' <summary>
        ''' IPv6Admission
        ''' </summary>
        Private myIPv6Admission As CIPv6Admission = New CIPv6Admission
        ''' <summary>
        ''' IPv6Rejection
        ''' </summary>
        Private myIPv6Rejection As CIPv6Rejection = New CIPv6Rejection
        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        Private myIPAddressFilteringEnable As String = COMMON_OFF
        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        Private myPacketFilteringEnable As String = COMMON_OFF
        ''' <summary>
        ''' PacketFiltering
        ''' </summary>
        Private myPacketFiltering As CPacketFiltering = New CPacketFiltering
        ''' <summary>
        ''' PacketFilteringTotalNGData
        ''' </summary>
        Private myPacketFilteringTotalNGData As CPacketFilterDataCheck

        ''' <summary>
        ''' PacketFilteringTotalOKData
        ''' </summary>
        Private myPacketFilteringTotalOKData As CPacketFilterDataCheck

        ''' <summary>
        '''  有効(無効)
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        '''  無効(有効)
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' Admission
        ''' </summary>
        Public Property Admission() As CAdmission
            Get
                ' Returns the stored nested object itself, so changes made through it change this
                ' instance; Copy is the way to get a separate CIPFiltering.
                Return myAdmission
            End Get
            Set(ByVal value As CAdmission)
                ' Accepts Nothing without a check, but Copy and Equals call methods on this
                ' member, so both would then throw NullReferenceException.
                myAdmission = value
            End Set
        End Property

        ''' <summary>
        ''' Rejection
        ''' </summary>
        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As CRejection)
                myRejection = value
            End Set
        End Property

        ''' <summary>
        ''' IPv6Admission
        ''' </summary>
        Public Property IPv6Admission() As CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal value As CIPv6Admission)
                myIPv6Admission = value
            End Set
        End Property

        ''' <summary>
        ''' IPv6Rejection
        ''' </summary>
        Public Property IPv6Rejection() As CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal value As CIPv6Rejection)
                myIPv6Rejection = value
            End Set
        End Property

        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        Public Property IPAddressFilteringEnable() As String
            Get
                Return myIPAddressFilteringEnable
            End Get
            Set(ByVal value As String)
                ' Any text is stored as given; only the exact text "On" later reads as enabled
                ' through IsIPAddressFilteringEnable.
                myIPAddressFilteringEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        Public Property PacketFilteringEnable() As String
            Get
                Return myPacketFilteringEnable
            End Get
            Set(ByVal value As String)
                myPacketFilteringEnable = value
            End Set
        End Property

        ''' <summary>
        ''' PacketFiltering
        ''' </summary>
        Public Property PacketFiltering() As CPacketFiltering
            Get
                Return myPacketFiltering
            End Get
            Set(ByVal value As CPacketFiltering)
                myPacketFiltering = value
            End Set
        End Property

        ''' <summary>
        ''' CIPFiltering
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CIPFiltering

            ' The new instance starts from the field defaults, which leaves both packet-filter
            ' totals as Nothing; Copy does not carry those totals over, so their getters throw on
            ' the copy until they are set again.
            Dim objNew As New CIPFiltering

            With objNew
                ' Each nested member comes from that member's own Copy, so the copy holds whatever
                ' those methods return rather than this instance's references.
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
                ' Strings are assigned directly; .NET strings are immutable, so sharing them
                ' between the two instances cannot pass later changes from one to the other.
                .IPAddressFilteringEnable = Me.IPAddressFilteringEnable
                .PacketFilteringEnable = Me.PacketFilteringEnable
                .PacketFiltering = Me.PacketFiltering.Copy()
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean

            ' objInfo must not be Nothing, because the first member read through it throws
            ' NullReferenceException. The checks follow the order used in Copy and stop at the
            ' first mismatch.
            With objInfo

                If Not Me.Admission.Equals(.Admission) Then
                    Return False
                End If
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return False
                End If
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then
                    Return False
                End If
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so "Off" and "off" count as
                ' different even though both read as disabled through IsIPAddressFilteringEnable.
                ' A Nothing value on this instance throws, while a Nothing value on objInfo only
                ' gives False.
                If Not Me.IPAddressFilteringEnable.Equals(.IPAddressFilteringEnable) Then
                    Return False
                End If
                If Not Me.PacketFilteringEnable.Equals(.PacketFilteringEnable) Then
                    Return False
                End If
                If Not Me.PacketFiltering.Equals(.PacketFiltering) Then
                    Return False
                End If

            End With

            ' Reached only when all seven members matched; the two packet-filter totals are never
            ' compared, so instances that differ only there count as equal.
            Return True

        End Function

        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        <XmlIgnore()>
        Public Property IsIPAddressFilteringEnable() As Boolean
            Get
                ' The getter repairs a missing value by writing COMMON_OFF back into the field
                ' when it holds Nothing or empty text. Reading this property can therefore change
                ' IPAddressFilteringEnable, and with it what Equals and serialization see
                ' afterwards.
                If myIPAddressFilteringEnable Is Nothing _
                OrElse myIPAddressFilteringEnable = String.Empty Then
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
                ' The match is case-sensitive: "On" gives True, while "ON", "True" or any other
                ' text gives False.
                If myIPAddressFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so a value set here reads
                ' back unchanged through both this property and the string property.
                If value Then
                    myIPAddressFilteringEnable = COMMON_ON
                Else
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 本体初期値　オフ
        ''' </summary>
        <XmlIgnore()>
        Public Property IsPacketFilteringEnable() As Boolean
            Get
                ' Same repair as IsIPAddressFilteringEnable: Nothing or empty text becomes
                ' COMMON_OFF in the field before the comparison, so a read can alter
                ' PacketFilteringEnable.
                If myPacketFilteringEnable Is Nothing _
                OrElse myPacketFilteringEnable = String.Empty Then
                    myPacketFilteringEnable = COMMON_OFF
                End If
                If myPacketFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPacketFilteringEnable = COMMON_ON
                Else
                    myPacketFilteringEnable = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' PacketFilteringTotalNGData
        ''' </summary>
        ''' <value>[CPacketFilterDataCheckユーザーコントロールの全NGデータ設定量]　</value>
        ''' <returns>[CPacketFilterDataCheckユーザーコントロールの全NGデータ設定量]</returns>
        <XmlIgnore()>
        Public Property GetPacketFilteringTotalNGData() As CPacketFilterDataCheck
            Get
                ' myPacketFilteringTotalNGData has no initializer, so this getter throws
                ' NullReferenceException until the setter has run once. It returns the result of
                ' Copy rather than the stored reference.
                Return myPacketFilteringTotalNGData.Copy
            End Get
            Set(ByVal value As CPacketFilterDataCheck)
                ' The setter stores value.Copy, so passing Nothing throws NullReferenceException,
                ' and the stored object is whatever Copy returns rather than the caller's
                ' reference. XmlIgnore keeps this total out of the XML.
                myPacketFilteringTotalNGData = value.Copy
            End Set
        End Property

        ''' <summary>
        ''' PacketFilteringTotalOKData
        ''' </summary>
        ''' <value>[CPacketFilterDataCheckユーザーコントロールの全OKデータ設定量]　</value>
        ''' <returns>[CPacketFilterDataCheckユーザーコントロールの全OKデータ設定量]</returns>
        <XmlIgnore()>
        Public Property GetPacketFilteringTotalOKData() As CPacketFilterDataCheck
            Get
                ' Same pattern as the NG total: Copy is applied on both read and write, and the
                ' getter throws while the field is still unset.
                Return myPacketFilteringTotalOKData.Copy
            End Get
            Set(ByVal value As CPacketFilterDataCheck)
                myPacketFilteringTotalOKData = value.Copy
            End Set
        End Property

    End Class

End Namespace
