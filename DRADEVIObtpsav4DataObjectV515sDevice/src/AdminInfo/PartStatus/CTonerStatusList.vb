' A list of CTonerStatus built on CollectionBase, whose typed members forward to the inner List
' and cast results back. Copy makes a deep copy by copying each element. Equals treats two lists
' as equal when they have the same count and equal elements at each index.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Device.AdminInfo.TonerStatusListの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatusList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CTonerStatus
            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer uses this typed Add and the Integer indexer to rebuild the list. The
        ''' return value is the new element's index.
        ''' </summary>
        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals(Object), which CTonerStatus does
        ''' not override. They therefore match only the same instance, not a copy with equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTonerStatusList
            ' インスタンスを生成
            Dim aCloneObject As New CTonerStatusList

            ' 各要素をコピーする
            Dim i As Integer
            ' Each element must be non-Nothing, since its Copy is called; an empty list gives an
            ' empty copy.
            For i = 0 To Me.Count - 1
                aCloneObject.Add(Me.Item(i).Copy)
            Next

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean

            ' インスタンスの内容を比較して返す
            If objInfo Is Nothing Then
                Return False
            End If

            With objInfo
                ' A count mismatch ends the check early: for example, lists of 2 and 3 items
                ' return False without comparing any elements.
                If .Count <> Me.Count Then
                    Return False
                End If
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' Order matters: [black, cyan] and [cyan, black] differ at index 0 and return
                    ' False.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next

            End With
            Return True

        End Function

    End Class

End Namespace
