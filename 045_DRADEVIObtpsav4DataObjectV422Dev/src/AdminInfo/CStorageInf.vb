' Bundles one storage object and one hard disk list into a single record that XmlSerializer can
' write under the AdminInfo XML namespace. The constructor creates both members. Copy rebuilds the
' record from each member's own Copy, and Equals defers to each member's own Equals, so those two
' types decide how deep a copy goes and what counts as equal.
Namespace AdminInfo
    ''' <summary>
    ''' Storage情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> _
    Public Class CStorageInf
#Region " フィールド "

        Private myStorage As Storage.CStorage
        Private myHardDiskList As Storage.CHardDiskList
#End Region

#Region " プロパティ "

        ''' <summary>
        ''' CStorage型 Storage
        ''' </summary>
        Public Property Storage() As Storage.CStorage
            Get
                Return Me.myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                Me.myStorage = Value
            End Set
        End Property

        ''' <summary>
        ''' CHardDiskList型 HardDiskList
        ''' </summary>
        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return Me.myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                Me.myHardDiskList = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' Both members start non-Nothing because Copy and Equals call into them without checks.
        ''' Assigning Nothing through either setter makes those calls raise NullReferenceException.
        ''' </summary>
        Public Sub New()
            Me.myStorage = New Storage.CStorage
            Me.myHardDiskList = New Storage.CHardDiskList
        End Sub

#End Region

#Region " Copy() "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自クラスのインスタンス</returns>
        Public Function Copy() As CStorageInf

            'インスタンス生成
            Dim objInfo As New CStorageInf

            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With

            Return objInfo
        End Function
#End Region

#Region " Equals() "
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing, since its members are read directly. Storage is
                ' compared first, and a mismatch returns False before HardDiskList is looked at.
                If Me.Storage.Equals(.Storage) = False Then Return False
                If Me.HardDiskList.Equals(.HardDiskList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
