' Keeps an ordered list of Constraints.CConstraintsDataInf entries on top of CollectionBase. It
' adds a typed indexer and typed Add, Insert, Remove, IndexOf and Contains, an element-wise copy,
' and an order-sensitive comparison. The typed indexer and Add also give XmlSerializer the element
' type it needs to read and write the list.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

''' <summary>
''' 制約情報クラス
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

#Region " Constructor "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region " Property "
    ''' <summary>インデックスを指定して制約情報にアクセスします</summary>
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to Count -
            ' 1.
            Return CType(MyBase.List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Constraints.CConstraintsDataInf)
            MyBase.List(index) = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' 制約情報を末尾に追加します
    ''' </summary>
    ''' <returns>追加されたインデックス</returns>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns the position of the new entry, which equals the Count before the call.
        Return MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' 制約情報のインデックスを取得します
    ''' </summary>
    ''' <param name="value">取得するデータ</param>
    ''' <returns>インデックスを返します</returns>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns -1 when no entry matches; matching uses the element's Object.Equals, not a typed
        ' Equals overload.
        Return MyBase.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 指定されたインデックスに制約情報を挿入します
    ''' </summary>
    ''' <param name="index">挿入するインデックス</param>
    ''' <param name="value">挿入するデータ</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        MyBase.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 指定された制約情報を削除します
    ''' </summary>
    ''' <param name="value">削除するデータ</param>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when the value is not in the list.
        MyBase.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 指定された制約情報がリストにあるかどうか検索します
    ''' </summary>
    ''' <param name="value">検索するデータ</param>
    ''' <returns>存在する場合はtrueを返します</returns>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' コピーを作成します
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CConstraintsDataList
        ' Each entry is copied with its own Copy and added in the same order, so the new list does
        ' not hold this list's element references.
        Dim objCopy As New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1
            objCopy.Add(Me.Item(i).Copy)
        Next
        Return objCopy
    End Function

    ''' <summary>
    ''' 同値比較を行います
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>同値の場合はtrueを返します</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing and a count mismatch return False before any element is compared.
        If objInfo Is Nothing Then
            Return False
        ElseIf objInfo.Count <> Me.Count Then
            Return False
        Else
            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position, with the argument's element calling Equals, so
                ' the same entries in a different order make the lists unequal; the first
                ' difference ends the loop.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
        End If
        Return True
    End Function
#End Region

End Class
