' Sends one SNMPv1 Set to a single device, writing a fixed integer to the vendor boot-protocol
' column at row 1, and reports whether the device answered. The constructor takes the target
' address and write community. Port may be changed before Execute. Execute builds the one-item
' request, waits up to one minute, and turns every failure into False.
Imports System
Imports System.Diagnostics
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging

''' <summary>
''' Boot プロトコルを、DHCPへ変更するSNMPセット
''' </summary>
''' <remarks></remarks>
Public Class CSetTcpToDHCP
#Region "Member variables"
    Private Const OID_KM_BOOT_PROTOCOL_ENABLE As String = "1.3.6.1.4.1.18334.1.1.2.1.5.7.1.1.1.7"  'Bootプロトコルenable
    Private Const KM_BOOT_PROTOCOL_ENABLE_VAL As Int32 = 29  'TCP・DHCP
    ''' <summary>
    ''' Instance suffix appended to the column OID, which selects table row 1 of that column.
    ''' </summary>
    Private Const sIfIndex As String = ".1"

    Private m_SourceIP As String
    Private m_WriteCommunityName As String
    ''' <summary>
    ''' Mirrors the value Execute returns; nothing in the class reads it back.
    ''' </summary>
    Private m_Result As Boolean = False
#End Region
    ''' <summary>
    ''' CTor
    ''' </summary>
    ''' <param name="sourceIP"></param>
    ''' <param name="writeCommunityName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sourceIP As String, ByVal writeCommunityName As String)
        m_SourceIP = sourceIP
        m_WriteCommunityName = writeCommunityName
    End Sub

    ''' <summary>The agent's UDP port.</summary>
    Public Property Port As Integer = 161

    ''' <summary>
    ''' SNMPセット実行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Execute() As Boolean
        Try
            Dim vList As New List(Of Variable)
            ' IPAddress.Parse throws on a malformed address, and the Catch below turns that into
            ' False instead of letting it escape.
            Dim devicepoint As New IPEndPoint(IPAddress.Parse(m_SourceIP), Port)
            Dim writeCommunityName As New OctetString(m_WriteCommunityName)
            Dim timeout As Integer = 60000  'タイムアウト１分
            Dim version As VersionCode = VersionCode.V1 '固定でV1

            Dim strobj As New ObjectIdentifier(OID_KM_BOOT_PROTOCOL_ENABLE & sIfIndex)
            Dim data As New Integer32(KM_BOOT_PROTOCOL_ENABLE_VAL)
            Dim newip As Variable = New Variable(strobj, data)
            vList.Clear()
            vList.Add(newip)

            Dim AutoIpStatus As IList(Of Variable) = Messenger.Set(version, devicepoint, writeCommunityName, vList, timeout)

            ' A reply with no variable bindings counts as failure, the same as an exception such
            ' as a timeout.
            If AutoIpStatus Is Nothing OrElse AutoIpStatus.Count = 0 Then
                m_Result = False
                Return False
            End If
            m_Result = True

            Return True

        Catch ex As Exception
            Debug.WriteLine(ex)
            m_Result = False
            Return False
        Finally
            '処理後　必ず呼び出される

        End Try
    End Function
    '-----------------------------------------------------
    Public Sub Dispose()
        'stub
    End Sub 'Dispose

End Class
