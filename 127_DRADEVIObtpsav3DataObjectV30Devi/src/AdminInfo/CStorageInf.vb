' Bundles a storage object and a hard-disk list into one value that XmlSerializer can read and
' write through the two public read/write properties and the parameterless constructor. Both parts
' are created when the object is built, so neither starts as Nothing. Copy and Equals each pass
' the work to the two parts' own Copy and Equals, always Storage first. How deep a copy goes, and
' what counts as equal, is therefore decided by those two types.
Namespace AdminInfo

    ''' <summary>
    ''' ストレージ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo")> _
    Public Class CStorageInf

        ''' <summary>
        ''' Both fields are filled at construction because Copy and Equals call into them without a
        ''' Nothing check; assigning Nothing through a property makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList

        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                myStorage = Value
            End Set
        End Property

        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ生成
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks>objectクラスのコピー</remarks>
        Public Function Copy() As CStorageInf
            'コピーの作成
            Dim objCopyTarget As CStorageInf = New CStorageInf()

            With objCopyTarget
                'メンバコピー
                .Storage = Me.Storage.Copy()
                ' Called without Me, but it is the same property as Me.HardDiskList; the copy's
                ' list comes from the list's own Copy.
                .HardDiskList = HardDiskList.Copy()
            End With

            Return objCopyTarget

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' objInfo itself is not checked, so a Nothing argument fails when .Storage is read; a
            ' Storage mismatch returns False before the hard-disk lists are compared at all.
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not HardDiskList.Equals(.HardDiskList) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
