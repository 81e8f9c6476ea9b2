' Holds IEEE 802.1X settings for XML serialization: an On/Off enable flag, a nested supplicant
' object and a LAN-stop setting kept as text. Copy and Equals work through the three properties
' and delegate the supplicant to its own Copy and Equals. IsEnable is an XmlIgnore Boolean view
' over Enable built on the On/Off constants.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="Ieee8021x")> _
Public Class CIeee8021x

    Public Sub New()

    End Sub

#Region "定数"

    ''' <summary>
    ''' IsEnable writes only these two strings. The plain Enable setter and LanStop accept any text.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' The field starts empty, so a new instance reads IsEnable as False while Enable itself stays
    ''' an empty string.
    ''' </summary>
    Private myEnable As String = ""
    ''' <summary>
    ''' IEEE802.1x 設定
    ''' </summary>
    ''' <value>IEEE802.1x設定</value>
    ''' <returns>IEEE802.1x設定</returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private mySupplicant As New Parameter.CSupplicant
    ''' <summary>
    ''' サプリカント状態の設定
    ''' </summary>
    ''' <value>サプリカント状態の設定</value>
    ''' <returns>サプリカント状態の設定</returns>
    ''' <remarks></remarks>
    Public Property Supplicant() As Parameter.CSupplicant
        Set(ByVal Value As Parameter.CSupplicant)
            mySupplicant = Value
        End Set
        Get
            Return mySupplicant
        End Get
    End Property

    Private myLanStop As String = ""
    ''' <summary>
    ''' LANケーブル接続状態の変更によるEthernet停止の設定
    ''' </summary>
    ''' <value>LANケーブル接続状態の変更によるEthernet停止の設定</value>
    ''' <returns>LANケーブル接続状態の変更によるEthernet停止の設定</returns>
    ''' <remarks></remarks>
    Public Property LanStop() As String
        Set(ByVal Value As String)
            myLanStop = Value
        End Set
        Get
            Return myLanStop
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CIeee8021x
        Dim ntwIeee8021x As New CIeee8021x
        With ntwIeee8021x
            .Enable = Enable
            ' Supplicant is copied through its own Copy instead of sharing the reference. This
            ' line raises NullReferenceException if the supplicant was set to Nothing.
            .Supplicant = Supplicant.Copy
            .LanStop = LanStop
        End With
        Return ntwIeee8021x
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
        With objInfo
            ' The checks are ordinal, case-sensitive and in order, with an early return. "" and
            ' "Off" differ here, even though IsEnable reads both as False.
            If Not Enable.Equals(.Enable) Then Return False
            If Not Supplicant.Equals(.Supplicant) Then Return False
            If Not LanStop.Equals(.LanStop) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
        Get
            ' An empty Enable reads as Off and is left as it is.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                Return False
            End If

            ' Only the exact text "On" reads as True, so "on" or "True" read as False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

End Class

End Namespace
