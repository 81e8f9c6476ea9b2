' Holds the OpenAPI network settings, including port numbers and credentials, as plain strings
' that default to "False" for the enable flag and empty text for the rest. Copy assigns each of
' the six values to a new instance, and Equals compares the same six in the same order, so a new
' property must be added to both.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のOpenAPI設定情報クラス
''' </summary>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class COpenAPISetting
    ''' <summary>
    ''' OpenAPI設定を使用する
    ''' </summary>
    Public Property OpenApiEnable() As String = Boolean.FalseString
    ''' <summary>
    ''' ポート番号
    ''' </summary>
    Public Property PortNo() As String = ""
    ''' <summary>
    ''' ユーザー名
    ''' </summary>
    Public Property UserName() As String = ""
    ''' <summary>
    ''' パスワード
    ''' </summary>
    Public Property Password() As String = ""
    ''' <summary>
    ''' 通信の暗号化
    ''' </summary>
    Public Property Ssl() As String = ""
    ''' <summary>
    ''' SSL暗号ポート番号
    ''' </summary>
    Public Property SslPortNo() As String = ""

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As COpenAPISetting
        Dim objAns As New COpenAPISetting
        With objAns
            .OpenApiEnable = Me.OpenApiEnable
            .PortNo = Me.PortNo
            .UserName = Me.UserName
            .Password = Me.Password
            .Ssl = Me.Ssl
            .SslPortNo = Me.SslPortNo
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
        Dim objOtherValue As COpenAPISetting = objInfo
        ' Each comparison is an ordinal, case-sensitive String.Equals that stops at the first
        ' mismatch. A Nothing argument or a property set to Nothing raises NullReferenceException.
        ' Unlike CNtp, there is no Boolean view of OpenApiEnable here.
        If Me.OpenApiEnable.Equals(objOtherValue.OpenApiEnable) = False Then Return False
        If Me.PortNo.Equals(objOtherValue.PortNo) = False Then Return False
        If Me.UserName.Equals(objOtherValue.UserName) = False Then Return False
        If Me.Password.Equals(objOtherValue.Password) = False Then Return False
        If Me.Ssl.Equals(objOtherValue.Ssl) = False Then Return False
        If Me.SslPortNo.Equals(objOtherValue.SslPortNo) = False Then Return False
        Return True
    End Function

End Class
End Namespace
