''' <summary>
''' Groups a device's administrative data into one XML-serializable object: status, counters,
''' storage for the administrator password, the server's CA root certificate, consumables and part
''' status, each starting as a new instance. Copy and Equals walk the same six members in the same
''' order. Copy builds a new object from each member's Copy, and Equals stops at the first member
''' whose Equals fails. Setters store whatever is passed, so a member set to Nothing makes Copy and
''' Equals throw NullReferenceException when they reach it.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device")> _
Public Class CDeviceAdminInfo

#Region " デバイスステータス情報 "
    ' プロパティ の宣言
    Private myStatusInfo As New AdminInfo.CDeviceStatusInfo
    ''' <summary> デバイスステータス情報 </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            myStatusInfo = Value
        End Set
    End Property
#End Region

#Region " カウンタ情報 "
    ' プロパティ の宣言
    Private myCounterInfo As New AdminInfo.CDeviceCounterInfo
    ''' <summary> カウンタ情報 </summary>
    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            myCounterInfo = Value
        End Set
    End Property
#End Region

#Region " 管理者パスワードを格納するStorage情報 "
    ' プロパティ の宣言
    Private myStorageInf As New AdminInfo.CStorageInf
    ''' <summary> 管理者パスワードを格納するStorage情報 </summary>
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            myStorageInf = Value
        End Set
    End Property
#End Region

#Region " ServerのCA証明書（ルート）情報 "
    ' プロパティ の宣言
    Private myTbsCertificateInf As New AdminInfo.CTbsCertificateInf
    ''' <summary> ServerのCA証明書（ルート）情報 </summary>
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            myTbsCertificateInf = Value
        End Set
    End Property
#End Region

#Region " 消耗品情報 "
    ' プロパティ の宣言
    Private myConsumableList As New AdminInfo.CConsumableList
    ''' <summary> 消耗品情報 </summary>
    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            Return myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            myConsumableList = Value
        End Set
    End Property
#End Region

#Region " ディバァイスパーツステータス "
    ' プロパティ の宣言
    Private myDevicePartStatus As New AdminInfo.CDevicePartStatus
    ''' <summary> ディバァイスパーツステータス </summary>
    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            myDevicePartStatus = Value
        End Set
    End Property
#End Region

#Region " 複製メソッド"
    ''' <summary> 複製メソッド </summary>
    ''' <returns> 複製されたオブジェクト </returns>
    Public Function Copy() As CDeviceAdminInfo
        Dim objCopy As New CDeviceAdminInfo
        With objCopy
            ' Reads the backing fields directly; each assignment replaces a default instance
            ' created by New CDeviceAdminInfo.
            .StatusInfo = Me.myStatusInfo.Copy()
            .CounterInfo = Me.myCounterInfo.Copy()
            .StorageInf = Me.myStorageInf.Copy()
            .TbsCertificateInf = Me.myTbsCertificateInf.Copy()
            .ConsumableList = Me.myConsumableList.Copy()
            .DevicePartStatus = Me.myDevicePartStatus.Copy()
        End With
        Return objCopy
    End Function

#End Region

#Region " デバイス管理者情報の比較メソッド "
    ''' <summary>デバイス管理者情報の比較メソッド</summary>
    ''' <param name="objInfo">比較対象のオブジェクトのインスタンス</param>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' objInfo must not be Nothing, since reading its properties throws NullReferenceException;
        ' each check calls this object's member Equals with the argument's matching member.
        With objInfo
            If Not (Me.myStatusInfo.Equals(.StatusInfo)) Then
                Return False
            End If
            If Not (Me.myCounterInfo.Equals(.CounterInfo)) Then
                Return False
            End If
            If Not (Me.myStorageInf.Equals(.StorageInf)) Then
                Return False
            End If
            If Not (Me.myTbsCertificateInf.Equals(.TbsCertificateInf)) Then
                Return False
            End If
            If Not (Me.myConsumableList.Equals(.ConsumableList)) Then
                Return False
            End If
            If Not (Me.myDevicePartStatus.Equals(.DevicePartStatus)) Then
                Return False
            End If
            ' Reached only when all six members compared equal.
            Return True
        End With
    End Function
#End Region

End Class
