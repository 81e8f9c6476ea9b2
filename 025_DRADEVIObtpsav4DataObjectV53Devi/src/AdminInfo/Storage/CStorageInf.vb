' Combines a CStorage and a CHardDiskList into one storage record serialised under the
' AdminInfo.Storage namespace. The constructor creates both parts empty, and Copy delegates to
' each part's Copy to build a fully independent tree. Equals compares Storage first and then
' HardDiskList, returning False at the first difference.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    ''' <summary>
    ''' ストレージ情報を扱うクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Storage")>
    Public Class CStorageInf

#Region "Membar member"
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList
#End Region

#Region "Property"
        ''' <summary>
        ''' Storage情報
        ''' </summary>
        Public Property Storage() As CStorage
            Set(ByVal objValue As CStorage)
                myStorage = objValue
            End Set
            Get
                Return Me.myStorage
            End Get
        End Property

        ''' <summary>
        ''' HDD情報
        ''' </summary>
        Public Property HardDiskList() As CHardDiskList
            Set(ByVal objValue As CHardDiskList)
                myHardDiskList = objValue
            End Set
            Get
                Return myHardDiskList
            End Get
        End Property
#End Region

#Region "Structure"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both members start non-Nothing, so Copy and Equals on a new instance can call into
            ' them straight away.
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub
#End Region

        Public Function Copy() As CStorageInf
            Dim objInfo As CStorageInf = New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' Storage.Equals in turn compares its RAM list, so two records with the same disks
                ' but RAM entries in another order are unequal.
                If Not (Me.Storage.Equals(.Storage)) Then Return False
                If Not (Me.HardDiskList.Equals(.HardDiskList)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
