' Holds the IEEE 802.1X authentication settings as a string Enable, a supplicant object and a
' string LanStop, serialized as the XML type Ieee8021x. Enable is stored as text for XML. The
' XmlIgnore'd IsEnable property maps it to and from a Boolean through the On and Off constants, so
' only the text form reaches the XML. Copy and Equals cover the three members in the same order,
' and delegate the supplicant to its own Copy and Equals.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' IEEE802.1x認証設定情報
    ''' </summary>
    <XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x


        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>
        ''' サプリカント
        ''' </summary>
        Private mySupplicant As New CSupplicant
        ''' <summary>
        ''' 有線LANの接続が切断された場合ネットワークの接続を停止
        ''' </summary>
        Private myLanStop As String = ""

        ''' <summary>有効</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>無効</summary>
        Public Const COMMON_OFF As String = "Off"

        '   Propertyの定義 
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' サプリカント
        ''' </summary>
        Public Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal value As CSupplicant)
                mySupplicant = value
            End Set
        End Property
        ''' <summary>
        ''' 有線LANの接続が切断された場合ネットワークの接続を停止
        ''' </summary>
        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal value As String)
                myLanStop = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = ""
            'サプリカント
            mySupplicant = New CSupplicant
            '有線LANの接続が切断された場合ネットワークの接続を停止
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CIeee8021xインスタンス</returns>
        Public Function Copy() As CIeee8021x
            ' Both strings are assigned directly and the supplicant is taken from its own Copy, so
            ' a field left empty in the source stays empty in the copy.
            Dim neworg As New CIeee8021x
            With neworg
                .Enable = Me.Enable
                .Supplicant = Me.Supplicant.Copy
                .LanStop = Me.LanStop
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' Returns False at the first differing member. Enable and LanStop use String.Equals,
            ' which is ordinal, so Enable values "" and "Off" are unequal even though IsEnable
            ' reads False for both. For example, a freshly constructed instance differs from one
            ' whose IsEnable was set to False. objInfo and this instance's two strings and
            ' supplicant must not be Nothing.
            With objInfo
                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'サプリカント
                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return False
                End If

                '有線LANの接続が切断された場合ネットワークの接続を停止
                If Not Me.LanStop.Equals(.LanStop) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Kept out of XML so that only Enable is written. The setter stores On or Off on both
        ''' branches, so once it has run Enable never holds the empty default again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                ' This is an ordinal match, so only the exact text On yields True; "on", "True" or
                ' "Off" all read as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two class constants, so after any set Enable equals COMMON_ON
                ' or COMMON_OFF exactly and round-trips through IsEnable unchanged.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
