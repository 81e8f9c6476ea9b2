' Bundles one storage description and a hard disk list into a single serializable record with Copy
' and Equals. Both fields start as new objects, so a default instance can be copied or compared
' right away. Copy and Equals pass straight through to CStorage and CHardDiskList, storage first
' and then the disk list, so what counts as a copy or a match is whatever those two types define.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminInfo.Storage

Namespace AdminInfo
    ''' <summary>
    ''' ストレージ構造体
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo")> _
    Public Class CStorageInf

#Region "プロパティ"

        ''' <summary>ストレージ情報</summary>
        Private myStorage As New CStorage
        ''' <summary>ストレージ情報</summary>
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        ''' <summary>ハードディスクリスト</summary>
        Private myHardDiskList As New CHardDiskList
        ''' <summary>ハードディスクリスト</summary>
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageInf
            Dim myObj As New CStorageInf
            With myObj
                ' The copy is built from each member's own Copy result; Storage and HardDiskList
                ' must both be non-Nothing here or the call throws.
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' A Nothing objInfo throws here rather than returning False, and a Storage
                ' mismatch returns before the disk list is looked at.
                If Me.Storage.Equals(.Storage) = False Then Return False
                If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class
End Namespace
