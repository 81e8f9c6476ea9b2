' Typed list of COldDeviceInfo entries built on CollectionBase, whose inner List holds the items.
' The typed members only forward to that List, so insertion order is kept and indexes follow it.
' Copy and Equals work element by element through COldDeviceInfo.Copy and COldDeviceInfo.Equals,
' giving a deep copy and a value comparison of the whole list.
Namespace OldDevice
Public Class COldDeviceCollection
    Inherits CollectionBase

    '-----------------------------------------------------------------------
    ' CPropertyインデクサ
    '-----------------------------------------------------------------------
    Default Public Property Item(ByVal index As Integer) _
                As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.OldDevice.Info.COldDeviceInfo
        Get
            ' An out-of-range index throws ArgumentOutOfRangeException from the underlying list.
            Return CType(List(index), OldDevice.Info.COldDeviceInfo)
        End Get
        Set(ByVal Value As OldDevice.Info.COldDeviceInfo)
            List(index) = Value
        End Set
    End Property

    '-----------------------------------------------------------------------
    ' メソッド
    '-----------------------------------------------------------------------
    ' CPropertyを追加する
    Public Function Add(ByVal value As OldDevice.Info.COldDeviceInfo) As Integer
        ' Returns the index the item was stored at, which equals the Count before the call.
        Add = List.Add(value)    ' List内にCPropertyを追加
    End Function

    ' CPropertyを位置を取得する。
    Public Function IndexOf(ByVal value As OldDevice.Info.COldDeviceInfo) As Integer
        ' Returns -1 when absent. Matching uses Object.Equals, which COldDeviceInfo overloads but
        ' does not override, so IndexOf, Contains and Remove find the same instance, not an equal
        ' copy.
        IndexOf = List.IndexOf(value)    ' List内からのCPropertyの位置を取得
    End Function

    ' CPropertyを指定の位置に挿入する。
    Public Sub Insert(ByVal index As Integer, ByVal value As OldDevice.Info.COldDeviceInfo)
        List.Insert(index, value)    ' List内の指定の位置にCPropertyを挿入する
    End Sub

    ' CPropertyを取り除く
    Public Sub Remove(ByVal value As OldDevice.Info.COldDeviceInfo)
        List.Remove(value)    ' List内のCPropertyを取り除く
    End Sub

    ' 指定のCPropertyがあるか
    Public Function Contains(ByVal value As OldDevice.Info.COldDeviceInfo) As Boolean
        Contains = List.Contains(value)    ' List内の指定のCPropertyの有無を返す
    End Function


    '-----------------------------------------------------------------------
    ' CPropertyコレクションの複製を作成
    '
    ' 戻り値：複製された CPropertyコレクション
    '-----------------------------------------------------------------------
    Public Function Copy() As COldDeviceCollection
        ' Each element is copied with COldDeviceInfo.Copy, so changing the copy's entries leaves
        ' this collection untouched.
        Dim objNewColl As COldDeviceCollection = New COldDeviceCollection
        Dim i As Integer

        For i = 0 To Me.Count - 1
            objNewColl.Add(Me.Item(i).Copy())
        Next

        Return objNewColl
    End Function

    '-----------------------------------------------------------------------
    ' すべてのプロパティが等しいか
    '
    ' 引数：objInfo：比較対象
    ' 戻り値：True - 等しい
    '         False - 等しくない
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As COldDeviceCollection) As Boolean
        ' Order matters: two collections with the same entries in different orders compare
        ' unequal.
        If objInfo Is Nothing Then
            Equals = False
            Exit Function
        End If

        If objInfo.Count <> Me.Count Then
            Equals = False
            Exit Function
        End If

        For i = 0 To Me.Count - 1
            ' Each pair is compared field by field through COldDeviceInfo.Equals.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Equals = False
                Exit Function
            End If
        Next

        Equals = True

    End Function
End Class
End Namespace
