' Holds the IP address and packet filtering settings as one object that XmlSerializer writes under
' the type name Filtering. The IPv4 and IPv6 admit and reject lists and the packet filter settings
' live in Parameter objects created with each instance. The two on/off switches are stored as the
' text On or Off, and the Boolean Is properties are XmlIgnore views over that text, so only the
' strings reach the XML. Copy and Equals walk the same seven members. The two packet check data
' properties are outside both of them and outside serialization.
Option Strict On

Imports System.Xml.Serialization
Namespace AdminSetting.Network

    ''' <summary>
    ''' Network情報・IP Filtering設定情報
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2012/11/12	新規作成
    ''' [public]	2014/06/26	SpecTune *No.3155対応
    ''' [public]	2014/08/26	IPv6対応
    ''' [public]	2016/06/30	Irreversible Compression Transmission(#4714)
    ''' </history>
    <XmlType("Filtering")> _
    Public Class CIPFiltering


        ''' <summary>許可するIPアドレス情報(許可)</summary>
        ''' <remarks></remarks>
        Private myAdmission As New Parameter.CAdmission
        ''' <summary>拒否するIPアドレス情報(拒否)</summary>
        ''' <remarks></remarks>
        Private myRejection As New Parameter.CRejection
        ''' <summary>許可するIPアドレス情報(許可)</summary>
        ''' <remarks></remarks>
        Private myIPv6Admission As New Parameter.CIPv6Admission
        ''' <summary>拒否するIPアドレス情報(拒否)</summary>
        ''' <remarks></remarks>
        Private myIPv6Rejection As New Parameter.CIPv6Rejection
        ''' <summary>IPアドレスフィルタリング</summary>
        ''' <remarks>On | Off</remarks>
        Private myIPAddressFilteringEnable As String = COMMON_OFF

        ''' <summary>パケットフィルタリング</summary>
        ''' <remarks>On | Off</remarks>
        Private myPacketFilteringEnable As String = COMMON_OFF

        ''' <summary>パケットフィルタ設定情報</summary>
        ''' <remarks></remarks>
        Private myPacketFiltering As New Parameter.CPacketFiltering


#Region " ####CONST#### "
        ''' <summary>
        ''' Both switch fields start at COMMON_OFF, and the Is property setters write only these two
        ''' texts.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " ####PROPERTY#### "
        ''' <summary>許可するIPアドレス情報(許可)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As Parameter.CAdmission)
                ' The setter stores the given instance itself, so a caller that keeps a reference
                ' shares it with this object. Copy and Equals call into each Parameter member, so
                ' a Nothing stored here, or in the other Parameter properties, makes them throw
                ' NullReferenceException.
                myAdmission = value
            End Set
        End Property
        ''' <summary>拒否するIPアドレス情報(拒否)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As Parameter.CRejection)
                myRejection = value
            End Set
        End Property
        ''' <summary>許可するIPアドレス情報(許可)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IPv6Admission() As Parameter.CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal value As Parameter.CIPv6Admission)
                myIPv6Admission = value
            End Set
        End Property
        ''' <summary>拒否するIPアドレス情報(拒否)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IPv6Rejection() As Parameter.CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal value As Parameter.CIPv6Rejection)
                myIPv6Rejection = value
            End Set
        End Property
        ''' <summary>IPアドレスフィルタリング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>On | Off</remarks>
        Public Property IPAddressFilteringEnable() As String
            Get
                Return myIPAddressFilteringEnable
            End Get
            Set(ByVal value As String)
                ' Any text is accepted here, including other letter cases or Nothing;
                ' IsIPAddressFilteringEnable reads only the text On as enabled.
                myIPAddressFilteringEnable = value
            End Set
        End Property
        ''' <summary>パケットフィルタリング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>On | Off</remarks>
        Public Property PacketFilteringEnable() As String
            Get
                Return myPacketFilteringEnable
            End Get
            Set(ByVal value As String)
                myPacketFilteringEnable = value
            End Set
        End Property
        ''' <summary>パケットフィルタ設定情報</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PacketFiltering() As Parameter.CPacketFiltering
            Get
                Return myPacketFiltering
            End Get
            Set(ByVal value As Parameter.CPacketFiltering)
                myPacketFiltering = value
            End Set
        End Property
#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIPFiltering
            ' The new instance already has fresh Parameter objects from the field initializers,
            ' and each one is replaced with a copy of this instance's member, so the result shares
            ' no Parameter object with the source. The switch strings are assigned directly, which
            ' is enough because .NET strings are immutable. The packet check data fields are not
            ' carried over and stay unset in the copy.
            Dim objInfo As New CIPFiltering()
            With objInfo
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
                .IPAddressFilteringEnable = Me.IPAddressFilteringEnable
                .PacketFilteringEnable = Me.PacketFilteringEnable
                .PacketFiltering = Me.PacketFiltering.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' Members are compared in declaration order, and the first mismatch returns False. A
            ' Nothing argument, or a Nothing member on this side, throws NullReferenceException.
            ' The string switches compare by ordinal text, so Off and off count as different even
            ' though both read as disabled. This overload takes CIPFiltering, so calls made
            ' through Object still use reference equality.
            With objInfo
                If Not Me.Admission.Equals(.Admission) Then Return False
                If Not Me.Rejection.Equals(.Rejection) Then Return False
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then Return False
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then Return False
                If Not Me.IPAddressFilteringEnable.Equals(.IPAddressFilteringEnable) Then Return False
                If Not Me.PacketFilteringEnable.Equals(.PacketFilteringEnable) Then Return False
                If Not Me.PacketFiltering.Equals(.PacketFiltering) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " ####PROPERTY##### "
        ''' <summary>IPアドレスフィルタリング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsIPAddressFilteringEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Setting True or False always replaces whatever text was stored with COMMON_ON or
                ' COMMON_OFF.
                If value Then
                    myIPAddressFilteringEnable = COMMON_ON
                Else
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
            End Set
            Get
                ' The getter repairs the field: Nothing or an empty string is overwritten with
                ' COMMON_OFF before the test. Reading the property therefore changes what the
                ' string property and the XML output will later hold.
                If myIPAddressFilteringEnable Is Nothing OrElse myIPAddressFilteringEnable = String.Empty Then
                    myIPAddressFilteringEnable = COMMON_OFF
                End If
                ' String.Equals is ordinal and case sensitive, so only On gives True; for example,
                ' on or ON gives False.
                If myIPAddressFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>パケットフィルタリング</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsPacketFilteringEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myPacketFilteringEnable = COMMON_ON
                Else
                    myPacketFilteringEnable = COMMON_OFF
                End If
            End Set
            Get
                ' This is the same normalization as the IP filtering switch: a missing value is
                ' stored as Off first, so the Equals call that follows never sees Nothing.
                If myPacketFilteringEnable Is Nothing OrElse myPacketFilteringEnable = String.Empty Then
                    myPacketFilteringEnable = COMMON_OFF
                End If
                If myPacketFilteringEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>パケット情報エラーチェック用データ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property GetPacketFilteringTotalNGData() As Parameter.CPacketFilterDataCheck
            Get
                ' Each read returns a fresh copy, so changes to the returned object do not reach
                ' the stored data; to change it, assign the whole object back through the setter.
                ' The field has no initializer, so the setter must run before the first read.
                Return myPacketFilteringTotalNGData.Copy()
            End Get
            Set(ByVal value As Parameter.CPacketFilterDataCheck)
                ' The setter calls Copy on value, so it needs a non-null argument, and afterwards
                ' the caller's object stays independent of the stored one.
                myPacketFilteringTotalNGData = value.Copy()
            End Set
        End Property

        ''' <summary>パケット情報エラーチェック用データ</summary>
        ''' <remarks></remarks>
        Private myPacketFilteringTotalNGData As Parameter.CPacketFilterDataCheck
        ''' <summary>パケット情報正常データ</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property GetPacketFilteringTotalOKData() As Parameter.CPacketFilterDataCheck
            Get
                ' This behaves like the NG data property: it copies on read and on write, and it
                ' must be set before it is read.
                Return myPacketFilteringTotalOKData.Copy()
            End Get
            Set(ByVal value As Parameter.CPacketFilterDataCheck)
                myPacketFilteringTotalOKData = value.Copy()
            End Set
        End Property
        ''' <summary>パケット情報正常データ</summary>
        ''' <remarks></remarks>
        Private myPacketFilteringTotalOKData As Parameter.CPacketFilterDataCheck
#End Region

    End Class
End Namespace
