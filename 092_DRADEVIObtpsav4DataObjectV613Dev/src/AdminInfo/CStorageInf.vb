' Holds the storage part of a device's administrative information as two child objects, a CStorage
' and a CHardDiskList, each created empty with the instance and replaceable through its property.
' Copy and Equals simply hand the work to the children's own Copy and Equals, so what this class
' does on copy and compare follows from those two types.
Imports System.Xml.Serialization

Namespace AdminInfo


'
'   Storage情報リスト
'   (/EQUIPMENT/MOP/get/response)
'
<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> Public Class CStorageInf
    Private myStorage As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CStorage
    Private myHardDiskList As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CHardDiskList

    Public Property [Storage]() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CStorage
        Get
            Return myStorage
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CStorage)
            myStorage = Value
        End Set
    End Property


    Public Property [HardDiskList]() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CHardDiskList
        Get
            Return myHardDiskList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Storage.CHardDiskList)
            myHardDiskList = Value
        End Set
    End Property


    Public Sub New()
    End Sub

    '/**************************************************************************
    ' ' 関　数　名： Copy
    ' ' 機能概要：  インスタンスコピーを返す
    ' ' 戻り値： 作成したインスタンス
    ' '**************************************************************************/
    Public Function Copy() As CStorageInf
        ' Both children must be non-Nothing here: a property set to Nothing makes the Copy call on
        ' it throw before the new instance is returned.
        Return New CStorageInf() With {.Storage = Me.Storage.Copy(), .HardDiskList = HardDiskList.Copy()}
    End Function  '* Copy

    '/**************************************************************************
    ' ' 関　数　名： Equals
    ' ' 機能概要 ： 2つのインスタンスが一つに等しければ true
    ' ' 戻り値： true - 等しい, false - 等しくない
    ' '**************************************************************************/
    Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
        ' objInfo must not be Nothing, because its members are read without a check; the storage
        ' part is compared first, and a mismatch there returns False without looking at the hard
        ' disk list.
        With objInfo
            If (Me.Storage.Equals(.Storage) = False) Then Return False
            If (HardDiskList.Equals(.HardDiskList) = False) Then Return False
        End With

        Return True
    End Function  '* Equals
End Class 'CStorageInf
End Namespace
