' Pairs one storage object with a hard-disk list, and copies and compares them together through
' each member's own Copy and Equals. Option Strict On forbids implicit narrowing conversions in
' this file. The constructor's fresh objects keep absent XML elements from leaving members as
' Nothing after deserialization.
Option Strict On

Namespace AdminInfo

    ''' <summary>
    ''' Harddisk &amp; Storage 情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CStorageInf

#Region " Private Member "

        Private myStorage As DataObjectV74.Device.AdminInfo.Storage.CStorage
        Private myHardDiskList As DataObjectV74.Device.AdminInfo.Storage.CHardDiskList

#End Region

#Region " Property "

        ''' <summary>Storage 情報</summary>
        Public Property Storage() As Device.AdminInfo.Storage.CStorage
            Get
                Return (myStorage)
            End Get
            Set(ByVal Value As Device.AdminInfo.Storage.CStorage)
                myStorage = Value
            End Set
        End Property

        ''' <summary>HardDisk 情報リスト</summary>
        Public Property HardDiskList() As Device.AdminInfo.Storage.CHardDiskList
            Get
                Return (myHardDiskList)
            End Get
            Set(ByVal Value As Device.AdminInfo.Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myStorage = New DataObjectV74.Device.AdminInfo.Storage.CStorage
            myHardDiskList = New DataObjectV74.Device.AdminInfo.Storage.CHardDiskList
        End Sub
#End Region

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CStorageInf
            ' Builds the copy on a fresh instance, then replaces both constructor-made members
            ' with copies of this instance's members. The unqualified HardDiskList refers to Me.
            Dim objCopied As CStorageInf = New CStorageInf()
            With objCopied
                .Storage = Me.Storage.Copy
                .HardDiskList = HardDiskList.Copy
            End With
            ' Assigning to the function name sets the return value, the same as Return objCopied
            ' would here.
            Copy = objCopied
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            ' Storage is checked before the hard-disk list, and the first mismatch returns False.
            ' A Nothing objInfo raises NullReferenceException on the first member read.
            With objInfo
                If Not (Me.Storage.Equals(.Storage)) Then Return (False)
                If Not (Me.HardDiskList.Equals(.HardDiskList)) Then Return (False)
            End With
            Return True
        End Function

    End Class

End Namespace
