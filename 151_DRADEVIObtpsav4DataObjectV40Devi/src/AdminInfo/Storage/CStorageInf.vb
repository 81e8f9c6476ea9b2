' Groups a CStorage with a hard disk list so both can be serialized, copied and compared as one
' unit. Each part starts as a new, empty instance. Copy and Equals pass the work down to the
' parts' own methods.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 装置ストレージ情報（統合管理用）
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
        'ストレージ情報
        Private myStorage As New CStorage
        Public Property Storage() As CStorage
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
            Get

                Return myStorage
            End Get
        End Property
        'HD情報（拡張用）
        Private myHardDiskList As New CHardDiskList
        Public Property HardDiskList() As CHardDiskList
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
            Get

                Return myHardDiskList
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CStorageInf

            Dim objNew As New CStorageInf()
            With objNew
                ' Both parts are deep-copied, so the copy shares no list or element with this
                ' object.
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy()
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

            With objInfo
                ' objInfo and objInfo.Storage must not be Nothing, because CStorage.Equals reads
                ' .RamList on its argument. A Nothing HardDiskList on the other side only gives
                ' False.
                If Me.Storage.Equals(.Storage) = False Then
                    Return False
                ElseIf Not HardDiskList.Equals(.HardDiskList) Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class

End Namespace
