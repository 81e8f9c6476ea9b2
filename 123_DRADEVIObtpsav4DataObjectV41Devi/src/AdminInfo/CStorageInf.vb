' Holds a device's storage information as two child objects: a storage object and a hard-disk
' list. It is shaped for XmlSerializer through its XmlType namespace, its public parameterless
' constructor and its read/write properties. Copy and Equals both walk the two children in the
' same order and hand the work to each child's own Copy and Equals.
Namespace AdminInfo
#Region " CStorageInf "
''' <summary>
''' CStorageInf
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> _
Public Class CStorageInf

    Private myStorage As Storage.CStorage
    Private myHardDiskList As Storage.CHardDiskList
    ''' <summary>プロパティ</summary>
    Public Property Storage() As Storage.CStorage
        Get
            Return Me.myStorage
        End Get
        Set(ByVal Value As Storage.CStorage)
            Me.myStorage = Value
        End Set
    End Property
    ''' <summary>プロパティ</summary>
    Public Property HardDiskList() As Storage.CHardDiskList
        Get
            Return Me.myHardDiskList
        End Get
        Set(ByVal Value As Storage.CHardDiskList)
            Me.myHardDiskList = Value
        End Set
    End Property


    ''' <summary>newでメモリに乗ったタイミングで実行</summary>
    Public Sub New()
        Me.myStorage = New Storage.CStorage
        Me.myHardDiskList = New Storage.CHardDiskList
    End Sub


    ''' <summary>コピーを作ります</summary>
    ''' <returns>コピーされたオブジェクト</returns>
    ''' <remarks>Copy後はメモリオブジェクトが別になっています</remarks>
    Public Function Copy() As CStorageInf
        ' The children made by the constructor are replaced at once by copies of this instance's
        ' children.
        Dim objFrom As New CStorageInf
        With objFrom
            .Storage = Me.Storage.Copy
            .HardDiskList = Me.HardDiskList.Copy
        End With
        Return objFrom
    End Function
    ''' <summary>
    ''' 比較を行い結果を返します。
    ''' </summary>
    ''' <param name="objInfo">比較を行うオブジェクト</param>
    ''' <returns>True:同一, false:異なる</returns>
    Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
        ' objInfo must not be Nothing, because its properties are read directly; a difference in
        ' Storage returns before HardDiskList is checked.
        With objInfo
            If Me.Storage.Equals(.Storage) = False Then Return False
            If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
