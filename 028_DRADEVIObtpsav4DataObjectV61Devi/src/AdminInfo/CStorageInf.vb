' Pairs a CStorage object with a CHardDiskList as one XML-serializable AdminInfo element, and its
' parameterless constructor fills both with new instances. Copy and Equals each handle the two
' members in the same order and delegate to the members' own Copy and Equals, so both rely on
' neither property being set to Nothing.
#Region " Option "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Storage

#End Region

Namespace AdminInfo
	''' <summary>
	''' [クラス] 
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo")> _
    Public Class CStorageInf

        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

        '   プロパティ
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()
            ' Non-Nothing defaults let Copy and Equals dereference both members without checks.
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList

        End Sub

        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CStorageInf(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageInf
            Dim oInstance As New CStorageInf
            With oInstance
                .Storage = Me.Storage.Copy()
                .HardDiskList = Me.HardDiskList.Copy()
            End With
            Return oInstance
        End Function

        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The result is True only when the storage object and
                ' the hard disk list both report equality, and the list is not compared at all
                ' once the storage differs.
                If Not Me.Storage.Equals(.Storage) Then Return False
                If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
