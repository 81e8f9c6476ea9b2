' Holds one RAM entry's storage type, size and usage as strings for XML serialisation under the
' AdminInfo.Storage namespace. New sets each field to an empty string, and Copy returns a new
' instance with the same three values. Equals compares StorageType, Size and Used in that order
' and returns False at the first mismatch. CRamList and, through it, CStorage use Copy and Equals
' to copy and compare whole RAM lists.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Storage")>
    Public Class CRam

#Region "Membar member"
        Private myStorageType As String
        Private mySize As String
        Private myUsed As String
#End Region

#Region "Property"
        ''' <summary>
        ''' Storageタイプ
        ''' </summary>
        Public Property StorageType() As String
            Set(ByVal strValue As String)
                myStorageType = strValue
            End Set
            Get
                Return Me.myStorageType
            End Get
        End Property

        ''' <summary>
        ''' 容量
        ''' </summary>
        Public Property Size() As String
            Set(ByVal strValue As String)
                mySize = strValue
            End Set
            Get
                Return Me.mySize
            End Get
        End Property

        ''' <summary>
        ''' 使用済状況
        ''' </summary>
        Public Property Used() As String
            Set(ByVal strValue As String)
                myUsed = strValue
            End Set
            Get
                Return Me.myUsed
            End Get
        End Property
#End Region

#Region "Structure"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starting from empty strings keeps a freshly built or copied object's fields
            ' non-Nothing, so Equals can call String.Equals on them.
            myStorageType = ""
            mySize = ""
            myUsed = ""
        End Sub
#End Region

        Public Function Copy() As CRam
            Dim objInfo As CRam = New CRam
            With objInfo
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "DDR4" and "ddr4" differ.
                If Not (Me.StorageType.Equals(.StorageType)) Then Return False
                If Not (Me.Size.Equals(.Size)) Then Return False
                If Not (Me.Used.Equals(.Used)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
