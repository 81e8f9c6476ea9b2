' Describes one hard disk by name, size and used amount. All three are kept as strings that start
' empty and are serialized by XmlSerializer under the storage XmlType namespace. Copy and Equals
' treat the three fields together as the whole identity of a disk.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 装置ストレージハードディスク情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CHardDisk
        '名前
        Private myName As String = ""
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property
        'サイズ
        Private mySize As String = ""
        ''' <summary>
        ''' Size and Used are text. No unit or numeric format is parsed or checked, so "100" and
        ''' "100.0" compare as different in Equals.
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
        Public Function Copy() As CHardDisk

            Dim objNew As New CHardDisk()
            With objNew
                .Name = Name
                .Size = Size
                .Used = Used
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CHardDisk) As Boolean

            ' objInfo must not be Nothing. The ordinal comparisons stop at the first differing
            ' field, and a Nothing field on this side throws NullReferenceException.
            With objInfo
                If Not Name.Equals(.Name) Then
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
