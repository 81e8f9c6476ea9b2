' Holds the IKE policy settings. These are a CIpsecPolicyList, a dead peer detection interval in
' seconds, cookie, ICMP and ICMPv6 switches, the action for traffic that no policy matches, and a
' CVerificationStrengthOffCN object. New sets every field, so Copy and Equals can dereference each
' one. Copy asks the list and the strength object for their own Copy and assigns the strings
' directly. Equals checks the fields in declaration order and returns False at the first mismatch.
' Under XML serialization the type is named "IpsecPolicy".
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーを定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicy")> _
    Public Class CIpsecPolicy

#Region " メンバー定数 "
        ''' <summary>
        ''' Shared "On"/"Off" values for Cookie, both ICMP switches and DefaultAction; New sets all
        ''' four to "Off".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'DeadPeerDetection : デッドピア検知(秒)
        Public Const DeadPeerDetection_15 As String = "15"
        ''' <summary>
        ''' The listed intervals run from 15 to 120 seconds in 15-second steps, eight values in all:
        ''' (120 - 15) / 15 + 1 = 8. They are strings and the setter accepts anything, so a value
        ''' such as "20" can still be stored.
        ''' </summary>
        Public Const DeadPeerDetection_30 As String = "30"
        Public Const DeadPeerDetection_45 As String = "45"
        Public Const DeadPeerDetection_60 As String = "60"
        Public Const DeadPeerDetection_75 As String = "75"
        Public Const DeadPeerDetection_90 As String = "90"
        Public Const DeadPeerDetection_105 As String = "105"
        Public Const DeadPeerDetection_120 As String = "120"
#End Region

#Region " メンバー変数 "
        ''' <summary>
        ''' Created in New. Copy and Equals call its Copy and Equals, so it must not be Nothing when
        ''' they run.
        ''' </summary>
        Private myIpsecPolicyList As CIpsecPolicyList       'IpsecPolicyListオブジェクト
        ''' <summary>
        ''' Kept as text, so comparisons are textual: "15" and "015" are different values.
        ''' </summary>
        Private myDeadPeerDetection As String               'デッドピア検知(秒)
        Private myCookie As String                          'クッキー同一チェック
        Private myIpsecSettingPassedIcmp As String          'ICMP
        Private myIpsecSettingPassedIcmpV6 As String        'ICMPv6
        Private myDefaultAction As String                   'ポリシー上に該当するIP通信がない時の動作
        ''' <summary>
        ''' Follows the same rule as the list: it is created in New and dereferenced by Copy and
        ''' Equals, so replacing it with Nothing makes them throw.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrengthOffCN   '暗号強度

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Ipsecポリシー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecPolicyList() As CIpsecPolicyList
            Get
                Return Me.myIpsecPolicyList
            End Get
            Set(ByVal Value As CIpsecPolicyList)
                Me.myIpsecPolicyList = Value
            End Set
        End Property

        ''' <summary>
        ''' デッドピア検知(秒)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeadPeerDetection() As String
            Get
                Return Me.myDeadPeerDetection
            End Get
            Set(ByVal Value As String)
                Me.myDeadPeerDetection = Value
            End Set
        End Property
        ''' <summary>
        ''' クッキー同一チェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cookie() As String
            Get
                Return Me.myCookie
            End Get
            Set(ByVal Value As String)
                Me.myCookie = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec設定ICMP
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSettingPassedIcmp() As String
            Get
                Return Me.myIpsecSettingPassedIcmp
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSettingPassedIcmp = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec設定ICMPv6
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSettingPassedIcmpV6() As String
            Get
                Return Me.myIpsecSettingPassedIcmpV6
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSettingPassedIcmpV6 = Value
            End Set
        End Property
        ''' <summary>
        ''' ポリシー上に該当するIP通信がない時の動作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultAction() As String
            Get
                Return Me.myDefaultAction
            End Get
            Set(ByVal Value As String)
                Me.myDefaultAction = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号強度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrengthOffCN
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrengthOffCN)
                Me.myVerificationStrength = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' The policy list starts as a new instance, so each CIpsecPolicy created here gets its
            ' own list rather than sharing one.
            Me.myIpsecPolicyList = New CIpsecPolicyList()
            ' The defaults are the shortest listed interval, 15 seconds, with every switch set to
            ' "Off".
            Me.myDeadPeerDetection = DeadPeerDetection_15   'デッドピア検知(秒)
            Me.myCookie = COMMON_OFF                        'クッキー同一チェック
            Me.myIpsecSettingPassedIcmp = COMMON_OFF        'IPSec設定ICMP
            Me.myIpsecSettingPassedIcmpV6 = COMMON_OFF      'IPSec設定ICMPv6
            Me.myDefaultAction = COMMON_OFF                 'ポリシー上に該当するIP通信がない時の動作
            Me.myVerificationStrength = New CVerificationStrengthOffCN    '暗号強度
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicy
            ' The constructor's defaults are overwritten field by field below, so none of them
            ' remain in the copy.
            Dim objValue As New CIpsecPolicy()

            With objValue
                ' The list and the strength object come from their own Copy methods instead of
                ' sharing this instance's references.
                .IpsecPolicyList = Me.IpsecPolicyList.Copy()
                .DeadPeerDetection = Me.DeadPeerDetection
                .Cookie = Me.Cookie
                .IpsecSettingPassedIcmp = Me.IpsecSettingPassedIcmp
                .IpsecSettingPassedIcmpV6 = Me.IpsecSettingPassedIcmpV6
                .DefaultAction = Me.DefaultAction
                .VerificationStrength = Me.VerificationStrength.Copy()
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecPolicy) As Boolean
            ' Declared without Overloads or Shadows, this Equals shadows the inherited one by
            ' name, so a caller holding the object as Object gets reference equality instead.
            ' objInfo must not be Nothing.
            With objInfo
                ' IpsecPolicyListオブジェクト
                If Me.IpsecPolicyList.Equals(.IpsecPolicyList) = False Then
                    ' Reached when the lists differ. Because this check runs first, no string is
                    ' examined in that case.
                    Return False
                End If
                ' デッドピア検知(秒)
                If Me.DeadPeerDetection.Equals(.DeadPeerDetection) = False Then
                    ' The string checks are ordinal and case-sensitive, so "Off" and "off" differ.
                    Return False
                End If
                ' クッキー同一チェック
                If Me.Cookie.Equals(.Cookie) = False Then
                    Return False
                End If
                ' ICMP
                If Me.IpsecSettingPassedIcmp.Equals(.IpsecSettingPassedIcmp) = False Then
                    Return False
                End If
                ' ICMPv6
                If Me.IpsecSettingPassedIcmpV6.Equals(.IpsecSettingPassedIcmpV6) = False Then
                    Return False
                End If
                ' ポリシー上に該当するIP通信がない時の動作
                If Me.DefaultAction.Equals(.DefaultAction) = False Then
                    Return False
                End If
                ' 暗号強度
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    ' Reached when only the strength objects differ, after every earlier field has
                    ' matched.
                    Return False
                End If
            End With

            ' Reached only when all seven fields matched.
            Return True
        End Function

    End Class

End Namespace
