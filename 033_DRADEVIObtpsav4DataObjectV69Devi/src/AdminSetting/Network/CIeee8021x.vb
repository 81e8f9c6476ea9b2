' Holds IEEE 802.1X authentication settings for XmlSerializer under the type name Ieee8021x: an
' On/Off enable string, a nested supplicant object and the LAN-stop string. Copy and Equals cover
' these three values in order and delegate Supplicant to its own Copy and Equals. IsEnable maps
' the Enable text to a Boolean without changing it on read, and writes "On" or "Off" on set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ieee8021xクラス
    ''' </summary>
    <XmlType("Ieee8021x")> _
    Public Class CIeee8021x
        ''' <summary>
        ''' On
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' Enable and LanStop start empty, which matches neither constant until a value is
        ''' assigned.
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it. Assigning Nothing makes
        ''' both methods throw.
        ''' </summary>
        Private mySupplicant As New CSupplicant
        Private myLanStop As String = ""


        ''' <summary>
        ''' IEEE802.1x認証を利用するか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' Supplicant（EAP-TLS）項目
        ''' </summary>
        Public Property Supplicant() As CSupplicant
            Get
                Return Me.mySupplicant
            End Get
            Set(ByVal value As CSupplicant)
                Me.mySupplicant = value
            End Set
        End Property


        ''' <summary>
        ''' 認証失敗の時、LAN線を抜き判定する
        ''' </summary>
        Public Property LanStop() As String
            Get
                Return Me.myLanStop
            End Get
            Set(ByVal value As String)
                Me.myLanStop = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CIeee8021x
            Dim mySample As New CIeee8021x
            With mySample
                .Enable = Me.Enable
                ' Supplicant goes through its own Copy rather than taking Me's reference.
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' objInfo and Me's strings must not be Nothing. The comparisons are ordinal and
            ' case-sensitive and stop at the first difference.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return False
                End If

                If Not Me.LanStop.Equals(.LanStop) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Kept out of the XML so only Enable is serialized. The getter never writes, so reading
        ''' IsEnable leaves Equals results unchanged: an instance with Enable "" still equals a copy
        ''' taken earlier.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Return False
                End If

                ' Only the exact text "On" gives True; "Off", "on" and other text give False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After any set Enable holds exactly "On" or "Off". An empty value therefore
                ' becomes "Off" only through this setter.
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
