Namespace Utility.SearchItem.Info
    Friend Class CSearchItemInfo

#Region " Properties "

        ''' <summary>
        ''' アイテム名
        ''' </summary>
        Friend ItemName As String

        ''' <summary>
        ''' 未入力フラグ
        ''' </summary>
        ''' <remarks>未入力の場合True</remarks>
        Friend NULL As Boolean

#End Region

    End Class
End Namespace
