''' <summary>
''' CSnmpSetting　コレクションクラス
''' </summary>
''' <remarks></remarks>
Public Class CSnmpSettingCollection
    Inherits System.Collections.CollectionBase
    'this is a collectionbase, it revolves around a private arraylist

    ''' <summary>
    ''' インデックスアクセス用
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CSnmpSetting
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(List(index), CSnmpSetting)
        End Get
        Set(ByVal value As CSnmpSetting)
            List(index) = value
        End Set

    End Property


    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CSnmpSetting) As Integer
        ' Returns the index of the new item. Duplicates are allowed, and the same instance can
        ' be added more than once.
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' Indexの取得
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CSnmpSetting) As Integer
        ' IndexOf, Contains and Remove compare with Equals. CSnmpSetting does not override
        ' Equals, so matching is by reference, and a separate object with identical fields is
        ' not found.
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' 設定の挿入
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpSetting)
        ' Valid indexes run from 0 to Count; Count appends at the end.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' アイテムの削除
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CSnmpSetting)
        ' Removes only the first occurrence. CollectionBase throws ArgumentException when the
        ' item is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' アイテムが存在するか否かの判定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CSnmpSetting) As Boolean
        Return (List.Contains(value))
    End Function


End Class
