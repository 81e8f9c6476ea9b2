' Groups a device's storage information and its hard disk list into one XML-serializable record.
' Copy and Equals both visit the two children in the same order and hand each child to that
' child's own Copy and Equals, so a new field has to be added to both methods.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminInfo.Storage

Namespace AdminInfo

    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace, so changing the namespace
    ''' changes the serialized form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo")> _
    Public Class CStorageInf

        ''' <summary>
        ''' Private Members of the Class
        ''' </summary>
        Private myStorage As New CStorage
        ''' <summary>
        ''' Both fields start as new empty objects, so a freshly constructed or deserialized
        ''' instance can be copied and compared without assigning them first.
        ''' </summary>
        Private myHardDiskList As New CHardDiskList


        ' <summary>
        ' ストレージ情報
        ' </summary>
        ' <value>ストレージ情報</value>
        Public Property Storage() As CStorage
            Get
                Storage = myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        ' <summary>
        ' ハードディスク情報
        ' </summary>
        ' <value>ハードディスク情報</value>
        Public Property HardDiskList() As CHardDiskList
            Get
                HardDiskList = myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>コピーしたCStorageInfインスタンス</returns>
        Public Function Copy() As CStorageInf
            Dim NewObj As New CStorageInf

            With NewObj
                ' ストレージ情報
                .Storage = Me.Storage.Copy
                ' ハードディスク情報
                .HardDiskList = Me.HardDiskList.Copy

            End With

            Return NewObj
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCStorageInfクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean

            With objInfo

                ' ストレージ情報
                If Me.Storage.Equals(.Storage) = False Then
                    ' Comparison stops at the first differing child; the hard disk list is only
                    ' checked when the storage parts match.
                    Return False
                End If

                ' ハードディスク情報
                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class

End Namespace
