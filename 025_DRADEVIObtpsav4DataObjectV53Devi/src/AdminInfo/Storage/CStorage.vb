' Wraps a CRamList for XML serialisation under the AdminInfo.Storage namespace, and the
' constructor creates an empty list so RamList is present from the start. Copy and Equals delegate
' to CRamList, giving a deep copy and an order-sensitive, item-by-item comparison.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Storage")>
    Public Class CStorage

#Region "Membar member"
        Private myRamList As CRamList
#End Region

#Region "Property"
        ''' <summary>
        ''' RAM情報リスト
        ''' </summary>
        Public Property RamList() As CRamList
            Set(ByVal objValue As CRamList)
                myRamList = objValue
            End Set
            Get
                Return Me.myRamList
            End Get
        End Property
#End Region

#Region "Structure"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myRamList = New CRamList
        End Sub
#End Region

        Public Function Copy() As CStorage
            Dim objInfo As CStorage = New CStorage
            With objInfo
                ' CRamList.Copy builds new CRam objects, so the copy shares no list or items with
                ' this instance.
                .RamList = Me.RamList.Copy
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Not (Me.RamList.Equals(.RamList)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
