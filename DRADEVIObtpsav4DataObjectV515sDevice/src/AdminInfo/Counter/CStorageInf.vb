' Holds a device's storage details as two parts, a storage object and a hard-disk list, and maps
' them to XML under the DataObjectV515s.Device.AdminInfo namespace. Copy and Equals each hand off
' to the same-named methods of those two parts, so what gets copied and what counts as a match is
' decided there.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo

<Xml.Serialization.XmlType(Namespace:=("DataObjectV515s.Device.AdminInfo"))> _
Public Class CStorageInf
    ''' <summary>
    ''' Both parts start as new instances so that Copy and Equals can call into them on a freshly
    ''' built object; setting either property to Nothing makes both methods raise an exception.
    ''' </summary>
    Private myStorage As New Storage.CStorage
    Private myHardDiskList As New Storage.CHardDiskList

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Public Property Storage() As Storage.CStorage
        Get
            Return Me.myStorage
        End Get
        Set(ByVal Value As Storage.CStorage)
            Me.myStorage = Value
        End Set
    End Property

    Public Property HardDiskList() As Storage.CHardDiskList
        Get
            Return Me.myHardDiskList
        End Get
        Set(ByVal Value As Storage.CHardDiskList)
            Me.myHardDiskList = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CStorageInf
        Dim strCopy As New CStorageInf
        With strCopy
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        Dim info As CStorageInf
        ' The cast returns the same reference, because the parameter is already typed; a Nothing
        ' argument raises an exception at the first comparison.
        info = CType(objInfo, CStorageInf)
        ' 各プロパティの比較を行う
        If Not (Me.Storage.Equals(info.Storage)) Then
            Return False
        End If
        If Not (Me.HardDiskList.Equals(info.HardDiskList)) Then
            Return False
        End If
        Return True
    End Function
End Class

End Namespace
