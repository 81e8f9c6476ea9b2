''' <summary>
''' SNMP設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CSnmpSetting
    ''' <summary>
    ''' バージョン1を利用するか否かを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public EnableV1 As Boolean = True

    ''' <summary>
    ''' バージョン3を利用するか否かを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public EnableV3 As Boolean = True

    ''' <summary>
    ''' SNMPバージョン3 ユーザ名
    ''' </summary>
    ''' <remarks></remarks>
    Public UserName As String

    ''' <summary>
    ''' SNMPバージョン1 コミュニティ名
    ''' </summary>
    ''' <remarks></remarks>
    Public CommunityName As String

    ''' <summary>
    ''' ContextName設定
    ''' </summary>
    ''' <remarks></remarks>
    Public ContextName As String = ""

    ''' <summary>
    ''' IPアドレス
    ''' </summary>
    ''' <remarks></remarks>
    Public IPAddress As String

    ''' <summary>
    ''' サブネットマスク
    ''' </summary>
    ''' <remarks></remarks>
    Public SubnetAddress As String

    ''' <summary>
    ''' ブロードキャストアドレス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BroadCastAddress() As String
        Get
            ' Computed on every read from the current IPAddress and SubnetAddress, so changing
            ' either field changes the result. Nothing is cached or validated here.
            Return IPUtility.GetBroadCastAddress(IPAddress, SubnetAddress)
        End Get
    End Property

    ''' <summary>
    ''' SNMP ポート
    ''' </summary>
    ''' <remarks></remarks>
    Public Port As Integer

    ''' <summary>
    ''' GetConfiguration用の設定かを管理するフラグ
    ''' bug27595
    ''' </summary>
    ''' <remarks></remarks>
    Public GetConfiguration As Boolean = False

    ''' <summary>
    ''' 自動IP変更を行うかどうか
    ''' </summary>
    ''' <remarks></remarks>
    Public SearchAutpIp As Boolean = False


End Class
