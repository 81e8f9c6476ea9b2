' Sends one SNMPv1 Set to a device, writing the integer 29 to instance .1 of the
' boot-protocol-enable OID with the write community. The constructor stores the target address and
' community, and Port may be changed before Execute runs. Execute returns True when the agent
' replies with at least one variable. It returns False on an empty reply or on any exception
' inside its Try, such as a timeout. The reply's values aren't examined.
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging
Imports DRADEVIO.bt.psda.Core.Library.Logger

''' <summary>
''' v4 スキャン用のIP設定を行うクラス
''' </summary>
Public Class CNetworkSetup

    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3
    '機器IPアドレス
    Private Const OID_KM_IPADDRESS As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.3"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4
    '機器SubNet
    Private Const OID_KM_SUBNET As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.4"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5
    '機器GateWay
    Private Const OID_KM_GATEWAY As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.5"
    '1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7
    'bootprotocolenable
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7"

    'KM-MIB	mltNetTcpipBootProtocolEnable INTEGER: 29=auto
    'デフォルト "29"（auto）
    'オブジェクト値
    'value	description	ESPC指定オブジェクト値
    Private Const KM_BOOT_PROTOCOL_ENABLE_VAL As Integer = 29   'auto

    'インデックス（本装置は1固定と思われる）
    Private Const sIfIndex As String = ".1"

    '送信先IP
    Private m_SourceIP As String
    'ライトコミュニティ名
    Private m_WriteCommunityName As String
    '実行結果
    Private m_Result As Boolean = False

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal sourceIP As String, ByVal writeCommunityName As String)
        m_SourceIP = sourceIP
        m_WriteCommunityName = writeCommunityName
    End Sub

    ''' <summary>The agent's UDP port.</summary>
    Public Property Port As Integer = 161

    ''' <summary>
    ''' 登録実行
    ''' </summary>
    Public Function Execute() As Boolean
        Dim variables As New List(Of Variable)()
        ' IPAddress.Parse runs before the Try, so a malformed address throws out to the caller
        ' instead of making Execute return False.
        Dim targetEndpoint = New IPEndPoint(IPAddress.Parse(m_SourceIP), Port)
        Dim community As OctetString = New OctetString(m_WriteCommunityName)

        'タイムアウト値
        Dim defaultTimeout As Integer = 60000
        Dim defaultVersion As VersionCode = VersionCode.V1

        Try
            ' Adding sIfIndex gives the full instance OID
            ' "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7.1".
            Dim id As New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
            Dim data As New Integer32(KM_BOOT_PROTOCOL_ENABLE_VAL)
            Dim vari As Variable = New Variable(id, data)

            '送信前に変数をクリア
            variables.Clear()
            variables.Add(vari)

            'Set通信を行う
            Dim Result As IList(Of Variable) = Messenger.Set(defaultVersion, targetEndpoint, community, variables, defaultTimeout)
            '結果判定
            If Result Is Nothing OrElse Result.Count = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' The exception is only written to debug output; the caller just sees False.
            System.Diagnostics.Debug.WriteLine(ex)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' 開放処理
    ''' </summary>
    Public Sub Dispose()
    End Sub

End Class
