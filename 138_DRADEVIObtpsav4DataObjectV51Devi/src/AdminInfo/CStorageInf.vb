' Bundles one CStorage and one CHardDiskList into a single XML-serialized storage record. Copy
' builds a new record from each part's own Copy. Equals compares Storage first, then HardDiskList,
' and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminInfo.Storage

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CStorageInf

        ''' <summary>
        ''' ストレージを設定/取得します。
        ''' </summary>
        Public Property Storage() As CStorage
            Get
                Return (myStorage)
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as a new instance, so Copy and Equals can call into it on a freshly built object;
        ''' assigning Nothing to Storage makes both of them throw.
        ''' </summary>
        Private myStorage As New CStorage

        ''' <summary>
        ''' HDDリストを設定/取得します。
        ''' </summary>
        Public Property HardDiskList() As CHardDiskList
            Get
                Return (myHardDiskList)
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property
        Private myHardDiskList As New CHardDiskList

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim _CStorageInf As New CStorageInf
            With _CStorageInf
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return (_CStorageInf)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' The argument is not checked for Nothing, so reading .Storage from a Nothing argument
            ' throws NullReferenceException instead of returning False.
            With objInfo
                If Me.Storage.Equals(.Storage) = False Then
                    Return (False)
                End If

                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
