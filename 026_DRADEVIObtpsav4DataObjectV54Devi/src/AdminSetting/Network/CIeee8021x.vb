' Keeps the IEEE 802.1X settings: an enable switch and a LanStop value, both as text, plus a
' supplicant block, all serialized under the type name Ieee8021x. IsEnable writes the COMMON_ON or
' COMMON_OFF text into Enable and reads it back as a Boolean, and XmlSerializer skips it. Copy
' duplicates the supplicant through its own Copy and shares the two strings. Equals checks Enable,
' Supplicant and LanStop in turn.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' IEEE802.1X
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021x")> _
        Public Class CIeee8021x
        ''' <summary>保持値：ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>保持値：OFF</summary>
        Public Const COMMON_OFF As String = "Off"

        Private myEnable As String                  'IEEE802.1X利用設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private mySupplicant As New CSupplicant     'サプリカント情報
        Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As CSupplicant)
                mySupplicant = Value
            End Set
        End Property

        Private myLanStop As String                  '本体操作優先
        Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable and LanStop start empty rather than Off. A new object therefore reads as
            ' disabled through IsEnable, yet is not Equal to one whose Enable was set to Off.
            myEnable = ""
            mySupplicant = New CSupplicant
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIeee8021x
            Dim ret As New CIeee8021x()

            With ret
                .Enable = Me.Enable
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so Enable values On and on count as
                ' different here, and on reads as False through IsEnable.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return (False)
                End If
                If Not Me.LanStop.Equals(.LanStop) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' IEEE802.1X利用設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>IEEE802.1X利用設定(bit)</value>
        ''' <returns>IEEE802.1X利用設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                ' Only the exact text On gives True. For example, Off, on and TRUE all read as
                ' False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes On or Off, never the empty string the constructor
                ' leaves, so after one assignment Equals sees one of the two constants.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
