' Describes one RAM entry by storage type, size and used amount. The three values are strings that
' start empty and are serialized by XmlSerializer under the storage XmlType namespace. Copy
' duplicates all three, and Equals treats them together as the entry's identity.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 装置ストレージRAM情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CRam
        '名前
        Private myStorageType As String = ""
        Public Property StorageType() As String
            Set(ByVal Value As String)
                myStorageType = Value
            End Set
            Get
                Return myStorageType
            End Get
        End Property
        'サイズ
        Private mySize As String = ""
        ''' <summary>
        ''' Size and Used are stored as text without parsing. Values that mean the same number but
        ''' are written differently are unequal in Equals.
        ''' </summary>
        Public Property Size() As String
            Set(ByVal Value As String)
                mySize = Value
            End Set
            Get
                Return mySize
            End Get
        End Property
        '使用量
        Private myUsed As String = ""
        Public Property Used() As String
            Set(ByVal Value As String)
                myUsed = Value
            End Set
            Get
                Return myUsed
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CRam

            Dim objNew As New CRam()
            With objNew
                .StorageType = StorageType
                .Size = Size
                .Used = Used
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CRam) As Boolean

            ' objInfo must not be Nothing. StorageType, Size and Used are compared ordinally in
            ' that order. Nothing on the other side gives False, while Nothing on this side throws
            ' NullReferenceException.
            With objInfo
                If Not StorageType.Equals(.StorageType) Then
                    Return False
                ElseIf Not Size.Equals(.Size) Then
                    Return False
                ElseIf Not Used.Equals(.Used) Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class
End Namespace
