' Holds IEEE 802.1X settings: an on/off flag as text, a nested supplicant object and a LAN-stop
' value as text, serialized under the type name Ieee8021x. Copy and Equals cover the three members
' and delegate the supplicant to its own Copy and Equals. IsEnable maps the text "On" and "Off" to
' a Boolean for callers and is not written to XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

#Region "コンスト"

        ''' <summary>
        ''' IsEnable writes only these two texts. On read, only the exact text "On" gives True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "メンバー変数"

        '有効/無効
        Private myEnable As String = ""

        ''' <summary>
        ''' Created with the instance, so Copy and Equals can call into it. Enable and LanStop start
        ''' as empty text.
        ''' </summary>
        Private mySupplicant As CSupplicant = New CSupplicant

        Private myLanStop As String = ""

#End Region

#Region "プロパティ"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal value As CSupplicant)
                mySupplicant = value
            End Set
        End Property

        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal value As String)
                myLanStop = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CIeee8021x クラスのインスタンスと同じ情報をもつ、別のCIeee8021xクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CIeee8021x クラスのインスタンス</returns>
        Public Function Copy() As CIeee8021x

            Dim objInstance As New CIeee8021x
            With objInstance
                ' 情報を取得
                .Enable = Enable
                ' The supplicant comes from its own Copy, so the new instance does not hold this
                ' instance's reference.
                .Supplicant = Supplicant.Copy()
                .LanStop = LanStop
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCIeee8021xクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCIeee8021xクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean

            ' objInfo must not be Nothing. The supplicant is compared between the two text
            ' members, so a differing Enable returns False before Supplicant.Equals runs.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Supplicant.Equals(.Supplicant) Then
                    Return False
                End If
                If Not LanStop.Equals(.LanStop) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If (myEnable Is Nothing) OrElse (myEnable.Length = 0) Then
                    Return False
                End If

                ' The match is case-sensitive and exact, so "on" or "True" reads as False. Two
                ' fresh instances therefore stay equal after either one is read.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)

                ' Setting False writes "Off". A fresh instance set this way then compares unequal
                ' to another fresh one, even though both read as False.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
