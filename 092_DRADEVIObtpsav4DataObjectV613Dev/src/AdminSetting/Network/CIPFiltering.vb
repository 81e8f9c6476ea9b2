' Collects IP filtering settings, serialized by XmlSerializer under the type name Filtering. They
' include IPv4 and IPv6 admission and rejection lists, two On/Off switch strings, and packet
' filtering rules as a nested object. Two Is* properties give Boolean views over the switch
' strings. Two GetPacketFiltering* properties hold CPacketFilterDataCheck results that may be
' Nothing and are copied in and out. Copy and Equals cover the seven serialized properties only,
' so the two check results are neither cloned nor compared.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "Const"
        ''' <summary>
        ''' MIB値定数
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

        ''' <summary>
        ''' 許可アドレス情報
        ''' </summary>
        ''' <value>CAdmission</value>
        ''' <returns>許可アドレス情報</returns>
        ''' <remarks>Admission</remarks>
        Public Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As CAdmission)
                myAdmission = value
            End Set
        End Property
        ''' <summary>
        ''' All five nested objects start as new instances so Copy and Equals can call into them
        ''' right away. Assigning Nothing to any of them makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myAdmission As New CAdmission

        ''' <summary>
        ''' 拒否アドレス情報
        ''' </summary>
        ''' <value>CRejection</value>
        ''' <returns>拒否アドレス情報</returns>
        ''' <remarks>Rejection</remarks>
        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As CRejection)
                myRejection = value
            End Set
        End Property
        Private myRejection As New CRejection

        ''' <summary>
        ''' 許可アドレス情報(IPv6)
        ''' </summary>
        ''' <value>CIPv6Admission</value>
        ''' <returns>許可アドレス情報(IPv6)</returns>
        ''' <remarks>IPv6Admission</remarks>
        Public Property IPv6Admission() As CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal value As CIPv6Admission)
                myIPv6Admission = value
            End Set
        End Property
        Private myIPv6Admission As New CIPv6Admission

        ''' <summary>
        ''' 拒否アドレス情報(IPv6)
        ''' </summary>
        ''' <value>CIPv6Rejection</value>
        ''' <returns>拒否アドレス情報(IPv6)</returns>
        ''' <remarks>IPv6Rejection</remarks>
        Public Property IPv6Rejection() As CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal value As CIPv6Rejection)
                myIPv6Rejection = value
            End Set
        End Property
        Private myIPv6Rejection As New CIPv6Rejection

        ''' <summary>
        ''' IPアドレスフィルタリング 有効無効設定
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>IPアドレスフィルタリング 有効無効設定</returns>
        ''' <remarks>IPAddressFilteringEnable</remarks>
        Public Property IPAddressFilteringEnable() As String
            Get
                Return myIPAddressFilteringEnable
            End Get
            Set(ByVal value As String)
                myIPAddressFilteringEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Both switches default to "Off", so the Is* getters read False on a new instance without
        ''' having to normalize.
        ''' </summary>
        Private myIPAddressFilteringEnable As String = COMMON_OFF

        ''' <summary>
        ''' パケットフィルタリング 有効無効設定
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>パケットフィルタリング 有効無効設定</returns>
        ''' <remarks>PacketFilteringEnable</remarks>
        Public Property PacketFilteringEnable() As String
            Get
                Return myPacketFilteringEnable
            End Get
            Set(ByVal value As String)
                myPacketFilteringEnable = value
            End Set
        End Property
        Private myPacketFilteringEnable As String = COMMON_OFF

        ''' <summary>
        ''' パケットフィルタリング 設定
        ''' </summary>
        ''' <value>CPacketFiltering</value>
        ''' <returns>パケットフィルタリング 設定</returns>
        ''' <remarks>PacketFiltering</remarks>
        Public Property PacketFiltering() As CPacketFiltering
            Get
                Return myPacketFiltering
            End Get
            Set(ByVal value As CPacketFiltering)
                myPacketFiltering = value
            End Set
        End Property
        Private myPacketFiltering As New CPacketFiltering

        ''' <summary>
        ''' The empty constructor leaves every field at its initializer value, including Nothing for
        ''' the two check results.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CIPFiltering
            Dim objInfo As New CIPFiltering

            ' Each nested object is replaced by what its own Copy returns. The switch strings are
            ' assigned directly because .NET strings are immutable.
            objInfo.Admission = Me.Admission.Copy()
            objInfo.Rejection = Me.Rejection.Copy()
            objInfo.IPv6Admission = Me.IPv6Admission.Copy()
            objInfo.IPv6Rejection = Me.IPv6Rejection.Copy()
            objInfo.IPAddressFilteringEnable = Me.IPAddressFilteringEnable
            objInfo.PacketFilteringEnable = Me.PacketFilteringEnable
            objInfo.PacketFiltering = Me.PacketFiltering.Copy()
            ' myPacketFilteringTotalNGData and myPacketFilteringTotalOKData are not copied, so the
            ' clone holds Nothing for both.
            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' objInfo and both switch strings on this side must be non-Nothing. Nested comparisons
            ' use each type's own Equals, and the first mismatch returns False.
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

        ''' <summary>
        ''' IPアドレスフィルタリング 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>IsIPAddressFilteringEnable</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIPAddressFilteringEnable() As Boolean
            Get
                ' Nothing or "" is rewritten to "Off" in the field. For example, after
                ' IPAddressFilteringEnable = "", a read returns False and leaves "Off" behind,
                ' which changes what Equals and serialization see.
                If Me.myIPAddressFilteringEnable Is Nothing _
                OrElse Me.myIPAddressFilteringEnable = String.Empty Then
                    Me.myIPAddressFilteringEnable = CIPFiltering.COMMON_OFF
                End If
                ' Only the exact text "On" reads as True. "ON" or "Enable" reads as False.
                If Me.myIPAddressFilteringEnable.Equals(CIPFiltering.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only Common_On or Common_Off is written here, so a value set through this
                ' property reads back unchanged.
                If value Then
                    Me.myIPAddressFilteringEnable = CIPFiltering.COMMON_ON
                Else
                    Me.myIPAddressFilteringEnable = CIPFiltering.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' パケットフィルタリング 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>IsPacketFilteringEnable</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPacketFilteringEnable() As Boolean
            Get
                ' Applies the same normalization as the IP address switch: an empty or Nothing
                ' value becomes "Off" on read.
                If Me.myPacketFilteringEnable Is Nothing _
                OrElse Me.myPacketFilteringEnable = String.Empty Then
                    Me.myPacketFilteringEnable = CIPFiltering.COMMON_OFF
                End If
                If Me.myPacketFilteringEnable.Equals(CIPFiltering.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' For example, setting True and then reading PacketFilteringEnable gives the
                ' string "On".
                If value Then
                    Me.myPacketFilteringEnable = CIPFiltering.COMMON_ON
                Else
                    Me.myPacketFilteringEnable = CIPFiltering.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' パケットフィルタリング 設定のコピー
        ''' </summary>
        ''' <value>CPacketFilterDataCheck</value>
        ''' <returns>CPacketFilterDataCheck</returns>
        ''' <remarks>GetPacketFilteringTotalNGData</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetPacketFilteringTotalNGData() As CPacketFilterDataCheck
            Get
                ' The field starts as Nothing and stays so until assigned, so callers must check
                ' for Nothing. Otherwise each read returns what Copy produces rather than the
                ' stored reference.
                If Me.myPacketFilteringTotalNGData Is Nothing Then Return Nothing
                Return Me.myPacketFilteringTotalNGData.Copy()
            End Get
            Set(ByVal value As CPacketFilterDataCheck)
                ' value must not be Nothing, because value.Copy() would throw
                ' NullReferenceException. Once set, this property therefore cannot be cleared back
                ' to Nothing.
                Me.myPacketFilteringTotalNGData = value.Copy()
            End Set
        End Property
        ''' <summary>
        ''' Not initialized, not serialized, and outside Copy and Equals. It is reachable only
        ''' through GetPacketFilteringTotalNGData.
        ''' </summary>
        Private myPacketFilteringTotalNGData As CPacketFilterDataCheck

        ''' <summary>
        ''' パケットフィルタリング 設定のコピー
        ''' </summary>
        ''' <value>CPacketFilterDataCheck</value>
        ''' <returns>CPacketFilterDataCheck</returns>
        ''' <remarks>GetPacketFilteringTotalOKData</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetPacketFilteringTotalOKData() As CPacketFilterDataCheck
            Get
                ' Behaves like the NG-data getter: Nothing until set, then a Copy on each read.
                If Me.myPacketFilteringTotalOKData Is Nothing Then Return Nothing
                Return Me.myPacketFilteringTotalOKData.Copy()
            End Get
            Set(ByVal value As CPacketFilterDataCheck)
                ' As with the NG data, a Nothing value throws NullReferenceException at
                ' value.Copy().
                Me.myPacketFilteringTotalOKData = value.Copy()
            End Set
        End Property
        ''' <summary>
        ''' Like myPacketFilteringTotalNGData, this field is left out of Copy, Equals and XML.
        ''' </summary>
        Private myPacketFilteringTotalOKData As CPacketFilterDataCheck

    End Class
End Namespace
