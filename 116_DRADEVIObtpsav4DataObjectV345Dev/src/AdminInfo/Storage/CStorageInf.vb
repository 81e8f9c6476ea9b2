' Pairs a memory record (CStorage, which holds a CRamList) with a list of hard disk records, and
' copies and compares both as a unit. Copy goes down through CStorage.Copy to each CRam.Copy and
' through CHardDiskList.Copy to each CHardDisk.Copy, so the result shares no list or record
' objects with the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' メモリ及びハードディスク情報を格納するクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Storage")> _
    Public Class CStorageInf

#Region " 内部変数定義 "
        ''' <summary>
        ''' Both start as new empty objects, so Copy and Equals work on a fresh instance; they
        ''' become Nothing only if a setter is given Nothing.
        ''' </summary>
        Private myStorage As New CStorage
        Private myHardDiskList As New CHardDiskList
#End Region

#Region " プロパティ定義 "
        ''' <summary>
        ''' メモリ情報を取得するか、設定します。
        ''' </summary>
        ''' <value>メモリ情報クラス。</value>
        ''' <returns>メモリ情報クラスを返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        ''' <summary>
        ''' ハードディスク情報リストを取得するか、設定します。
        ''' </summary>
        ''' <value>ハードディスク情報リスト。</value>
        ''' <returns>ハードディスク情報リストを返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ/デストラクタ "
        ''' <summary>コンストラクタです。</summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
        End Sub
#End Region

#Region " パブリックメソッド "
        ''' <summary>
        ''' インスタンスの内容をコピーした新しいインスタンスを作成します。
        ''' </summary>
        ''' <returns>新しく作成されたインスタンス。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 引数と現在のインスタンスが等しいかを表す値を返します。
        ''' </summary>
        ''' <param name="objInfo">比較する対象のインスタンス。</param>
        ''' <returns>同値の場合 True、等しくない場合 False。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shadows Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' Lists compare index by index, so the same disks in another order are unequal: [A, B]
            ' against [B, A] fails at index 0. A Nothing HardDiskList on objInfo gives False
            ' through the list's own Nothing check; objInfo, its Storage and this instance's
            ' members must not be Nothing.
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then
                    Return False
                End If
                If Not HardDiskList.Equals(.HardDiskList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
