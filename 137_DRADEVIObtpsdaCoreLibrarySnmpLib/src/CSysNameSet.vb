' Writes a device's sysName and sysLocation over SNMPv1 as two separate Set requests using the
' write community. It stops at the first Set that gets an empty reply or throws. LastSettingItem
' records which of the two was being written, so after a False result a caller can tell which step
' failed. Port can be changed before Execute; the values to write are fixed at construction.
Imports System
Imports System.Diagnostics
Imports System.Net
Imports Lextm.SharpSnmpLib
Imports Lextm.SharpSnmpLib.Messaging

Public Class CSysNameSet
    Private m_SourceIP As String
    Private m_Port As Integer = 161
    Private m_WriteCommunityName As String
    Private m_ReadCommunityName As String
    Private m_SetsysName As String
    Private m_SetsysLocation As String
    Private m_getSysName As String
    Private m_getSysLocation As String
    Private m_Result As Boolean = False
    Private Const DEFAULT_WRITE_COMMUNITY_NAME_READ As String = "public"
    Private Const DEFAULT_WRITE_COMMUNITY_NAME_WRITE As String = "private"

    ''' <summary>
    ''' Holds "sysName" or "sysLocation"; it is not reset on success, so after a full success it
    ''' reads "sysLocation".
    ''' </summary>
    Public LastSettingItem As String        'Activityでエラー抽出用

    '-----------------------------------------------------
    'Sys Name Object
    Public ReadOnly Property GetSysName() As String
        Get
            Return m_getSysName
        End Get
    End Property

    Public ReadOnly Property GetSysLocation() As String
        Get
            Return m_getSysLocation
        End Get
    End Property
    Public Property Port As Integer
        Get
            Return Me.m_Port
        End Get
        Set(value As Integer)
            Me.m_Port = value
        End Set
    End Property

    Public Sub New(ByVal sourceIP As String, ByVal writeCommunityName As String, ByVal newSysName As String, ByVal newSysLocation As String)
        m_SourceIP = sourceIP
        m_WriteCommunityName = writeCommunityName
        m_ReadCommunityName = DEFAULT_WRITE_COMMUNITY_NAME_READ
        m_SetsysName = newSysName
        m_SetsysLocation = newSysLocation

    End Sub
    Public Function Execute() As Boolean
        Dim vList As New List(Of Variable)
        Dim devicepoint As IPEndPoint
        ' Parse runs before the Try, so a malformed address throws out of Execute instead of
        ' returning False.
        devicepoint = New IPEndPoint(IPAddress.Parse(m_SourceIP), m_Port)
        Dim writeCommunityName As New OctetString(m_WriteCommunityName)
        Dim timeout As Integer = 60000  'タイムアウト１分
        Dim version As VersionCode = VersionCode.V1 '固定でV1
        ' Standard MIB-II sysName.0 instance; sysLocation.0 follows as .6.0.
        Dim strobj As New ObjectIdentifier("1.3.6.1.2.1.1.5.0")
        Dim data As New OctetString(m_SetsysName)
        Dim newip As Variable = New Variable(strobj, data)
        Dim AutoIpStatus As IList(Of Variable)
        Try
            Try
                LastSettingItem = "sysName"

                'SysName
                vList.Clear()
                vList.Add(newip)
                AutoIpStatus = Messenger.Set(version, devicepoint, writeCommunityName, vList, timeout)

                ' An empty or missing reply counts as failure and stops before sysLocation is
                ' sent.
                If AutoIpStatus Is Nothing OrElse AutoIpStatus.Count = 0 Then
                    m_Result = False
                    Return False
                End If
                m_Result = True

                LastSettingItem = "sysLocation"
                'SysLocation
                strobj = New ObjectIdentifier("1.3.6.1.2.1.1.6.0")
                data = New OctetString(m_SetsysLocation)
                newip = New Variable(strobj, data)
                vList.Clear()
                vList.Add(newip)
                AutoIpStatus = Messenger.Set(version, devicepoint, writeCommunityName, vList, timeout)

                ' If this second Set fails, the new sysName written by the first Set stays on the
                ' device; nothing rolls it back.
                If AutoIpStatus Is Nothing OrElse AutoIpStatus.Count = 0 Then
                    m_Result = False
                    Return False
                End If
                m_Result = True

                ' True only when both Sets returned at least one binding.
                Return m_Result
            Catch ex As Exception
                Debug.WriteLine(ex)
                Return False
            End Try

        Finally
            ' Runs after every Return, including the exception path.
            vList = Nothing
            AutoIpStatus = Nothing

        End Try
    End Function
    '-----------------------------------------------------
    Public Sub Dispose()
        'stub
    End Sub 'Dispose
End Class
