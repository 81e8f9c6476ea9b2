' Typed list of CVersion over CollectionBase, with Copy and Equals that walk it by index and defer
' to each CVersion's own Copy and Equals. Option Explicit On requires every variable here to be
' declared.
Option Explicit On

Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' XmlSerializer handles a CollectionBase type as a collection, writing its items through the
    ''' indexer and reading them back through Add.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        'V3.1-
        Inherits System.Collections.CollectionBase

#Region " property "
        ''' <summary>
        ''' DirectCast needs the stored object to be a CVersion or a type derived from it.
        ''' CollectionBase rejects Nothing in this setter and in Add and Insert.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                Return DirectCast(List.Item(index), CVersion)
            End Get
            Set(ByVal Value As CVersion)
                List(index) = Value
            End Set
        End Property
#End Region

#Region " Funcitonn "
        Public Function Add(ByVal value As CVersion) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CVersion) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' The lookup calls Object.Equals on the stored items, and CollectionBase throws
        ''' ArgumentException when value is not found.
        ''' </summary>
        Public Sub Remove(ByVal value As CVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CVersion) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.バージョン情報コレクションクラスをコピーする
        ''' </summary>
        ''' <returns>バージョン情報の情報コレクションクラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVersionCollection
            ' The brackets let myClass, a reserved word in Visual Basic, serve as a variable name.
            Dim [myClass] As New CVersionCollection
            For i As Integer = 0 To Count - 1
                [myClass].Add(Item(i).Copy)
            Next
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo">バージョン情報の情報コレクションクラス</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Unequal counts return False before any CVersion.Equals call, and two empty
            ' collections return True.
            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                If Not (objInfo(i).Equals(Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
