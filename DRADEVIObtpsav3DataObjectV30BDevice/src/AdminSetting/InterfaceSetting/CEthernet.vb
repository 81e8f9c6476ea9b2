' Holds one Ethernet interface's settings as six strings, all starting as empty text. Plain
' properties read and write them, so this XmlType-tagged class can be serialized under the
' InterfaceSetting namespace. Copy builds a new instance field by field. Equals walks the same six
' fields in order and stops at the first mismatch, so both must be kept in step whenever a field
' is added.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
''' <summary>
''' ネットワーク - Ethernet
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
Public Class CEthernet

    ' 有効／無効
    Private myEnable As String = ""
    ' タイプ
    Private myType As String = ""
    ' MACアドレス情報
    Private myMacAddress As String = ""
    ' 速度設定
    Private mySpeedConfig As String = ""
    ' 現在接続速度
    Private myCurrentSpeed As String = ""
    ' タイムアウト設定
    Private myTimeOut As String = ""

    ''' <summary>
    ''' 有効／無効 getアクセサ・setアクセサ
    ''' </summary>
    Public Property Enable() As String
        Get
            ' Setters accept any text, including Nothing, with no check. Equals assumes the
            ' empty-string default on this side has not been replaced by Nothing.
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' タイプ getアクセサ・setアクセサ
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    ''' <summary>
    ''' MACアドレス情報 getアクセサ・setアクセサ
    ''' </summary>
    Public Property MacAddress() As String
        Get
            Return myMacAddress
        End Get
        Set(ByVal Value As String)
            myMacAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' 速度設定 getアクセサ・setアクセサ
    ''' </summary>
    Public Property SpeedConfig() As String
        Get
            Return mySpeedConfig
        End Get
        Set(ByVal Value As String)
            mySpeedConfig = Value
        End Set
    End Property

    ''' <summary>
    ''' 現在接続速度 getアクセサ・setアクセサ
    ''' </summary>
    Public Property CurrentSpeed() As String
        Get
            Return myCurrentSpeed
        End Get
        Set(ByVal Value As String)
            myCurrentSpeed = Value
        End Set
    End Property

    ''' <summary>
    ''' タイムアウト設定 getアクセサ・setアクセサ
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' 自身のオブジェクトから新しいインスタンスを生成します
    ''' </summary>
    Public Function Copy() As CEthernet

        ' インスタンスの生成
        Dim instance As New CEthernet

        ' Strings are immutable, so sharing the same references gives a copy whose later edits
        ' never reach the source; e.g. changing the copy's TimeOut to "30" leaves this TimeOut as
        ' it was.
        With instance
            ' 有効／無効
            .Enable = Me.Enable
            ' タイプ
            .Type = Me.Type
            ' MACアドレス情報
            .MacAddress = Me.MacAddress
            ' 速度設定
            .SpeedConfig = Me.SpeedConfig
            ' 現在接続速度
            .CurrentSpeed = Me.CurrentSpeed
            ' タイムアウト設定
            .TimeOut = Me.TimeOut
        End With

        ' インスタンスを返します
        Return instance

    End Function


    ''' <summary>
    ''' 自インスタンスと比較対象インスタンスの内容が同一かどうか確認する
    ''' (インスタンス内の各値の一致を比較する)
    ''' </summary>
    ''' <param name="objInfo">比較対象インスタンス</param>
    ''' <returns>True:一致する、False:一致しない</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CEthernet) As Boolean
        ' Each test uses String.Equals, which is ordinal and case-sensitive, so "Auto" and "auto"
        ' differ. A Nothing argument raises NullReferenceException at the first test, and so does
        ' a field set to Nothing on this side, while Nothing on the other side only compares
        ' unequal.
        Dim instance As CEthernet = objInfo

        ' 有効／無効
        If Not (Me.Enable.Equals(instance.Enable)) Then
            Return False
        End If

        ' タイプ
        If Not (Me.Type.Equals(instance.Type)) Then
            Return False
        End If

        ' MACアドレス情報
        If Not (Me.MacAddress.Equals(instance.MacAddress)) Then
            Return False
        End If

        ' 速度設定
        If Not (Me.SpeedConfig.Equals(instance.SpeedConfig)) Then
            Return False
        End If

        ' 現在接続速度
        If Not (Me.CurrentSpeed.Equals(instance.CurrentSpeed)) Then
            Return False
        End If

        ' タイムアウト設定
        If Not (Me.TimeOut.Equals(instance.TimeOut)) Then
            Return False
        End If

        ' Only the local alias is cleared; the caller's object is untouched.
        instance = Nothing
        Return True
    End Function
End Class
End Namespace
