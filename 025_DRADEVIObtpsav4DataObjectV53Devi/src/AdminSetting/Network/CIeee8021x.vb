' Holds the IEEE 802.1x network settings as XML-serializable data: an Enable switch kept as text,
' a nested Supplicant object and a LanStop string. XmlSerializer writes the stored members.
' IsEnable gives a Boolean view over Enable and is kept out of XML. Copy and Equals walk the same
' three members, so a new member must be added to both, or copies and comparisons stop agreeing.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("Ieee8021x")> _
  Public Class CIeee8021x

#Region "class variable"
    ''' <summary>
    ''' Starts empty, so IsEnable reads False until Enable is set. IsEnable's setter replaces this
    ''' value with "On" or "Off" and never puts the empty text back.
    ''' </summary>
    Private myEnable As String = ""
    ''' <summary>
    ''' Created at construction, so Supplicant is not Nothing on a new instance; Copy and Equals
    ''' call into it without checking.
    ''' </summary>
    Private mySupplicant As Parameter.CSupplicant = New Parameter.CSupplicant()
    Private myLanStop As String = ""

#End Region

#Region "変数"
    ''' <summary>共通値 有効</summary>
    Public Const COMMON_ON As String = "On"
    ''' <summary>共通値 無効</summary>
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：IEEE802.1x 設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：Supplicant設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Supplicant() As Parameter.CSupplicant
        Get
            Return Me.mySupplicant
        End Get
        Set(ByVal Value As Parameter.CSupplicant)
            Me.mySupplicant = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：LanStop設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property LanStop() As String
        Get
            Return Me.myLanStop
        End Get
        Set(ByVal Value As String)
            Me.myLanStop = Value
        End Set
    End Property

#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CIeee8021x
        ' Strings are immutable, so sharing them is harmless. Supplicant goes through its own Copy
        ' rather than being assigned directly.
        Dim objInfo As New CIeee8021x()
        With objInfo
            .Enable = Me.Enable
            .Supplicant = Me.Supplicant.Copy()
            .LanStop = Me.LanStop
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean
        ' Compares in declaration order and stops at the first difference. String.Equals is
        ' ordinal and case-sensitive, so "on" and "On" differ. A Nothing argument raises
        ' NullReferenceException. Being Overloads rather than Overrides, a call made through an
        ' Object reference uses Object.Equals instead.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Supplicant.Equals(.Supplicant) Then Return False
            If Not Me.LanStop.Equals(.LanStop) Then Return False

        End With
        Return True

    End Function

#End Region
#Region "別アクセスプロパティ"
    ''' <summary>
    ''' ・プロパティ：(bool)有効/無効 
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' An empty Enable reads as Off and is left as it is.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                Return False
            End If
            ' Only the exact text "On" counts, so "on" and "Off" both give False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
