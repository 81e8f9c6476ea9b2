' Typed list of CDeviceManagementInfoCollection items built on CollectionBase, with each member
' delegating to the inner List. Copy builds a new list from the Copy of each element, so the
' result holds no element object of the source; how deep that copy goes depends on the element
' type.
Imports DRADEVIO.bt.psa.V2.Plugin.InterfaceDefine.DeviceManagement

Namespace MaintenanceData
    Public Class CTargetDeviceCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 指定のindexの値を取得・設定する
        ''' </summary>
        ''' <param name="index">設定する配列のindex</param>
        Default Public Property Item(ByVal index As Integer) As CDeviceManagementInfoCollection
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CDeviceManagementInfoCollection)
            End Get
            Set(ByVal value As CDeviceManagementInfoCollection)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションに値を追加する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CDeviceManagementInfoCollection) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' コレクション内に既にある値のindexを取得する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>検索した位置</returns>
        Public Function IndexOf(ByVal value As CDeviceManagementInfoCollection) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定のindexに値を挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDeviceManagementInfoCollection)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから指定の値を削除する
        ''' </summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CDeviceManagementInfoCollection)
            ' Removes only the first equal item, and throws ArgumentException when the item is
            ' absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内に指定の値があるかを判定する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>コレクション内にあればtrue、なければfalse</returns>
        Public Function Contains(ByVal value As CDeviceManagementInfoCollection) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <returns>コピーしたコレクション</returns>
        Public Function Copy() As CTargetDeviceCollection
            Dim oret As New CTargetDeviceCollection

            Dim onewitem As CDeviceManagementInfoCollection
            For Each onewitem In List
                ' The Copy of each element is added, not the element itself.
                oret.Add(onewitem.Copy())
            Next
            Return oret
        End Function

    End Class

End Namespace
