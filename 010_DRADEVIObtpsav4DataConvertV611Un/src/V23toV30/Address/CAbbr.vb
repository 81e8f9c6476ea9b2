' Adapts address abbreviation data from V23 to V30 by forwarding each call, with identical
' arguments, to the matching V23toV30.Address.CAbbr converter in v3.DataConvertV30. No conversion
' logic lives here and no state is kept.
Namespace V23toV30.Address
''' <summary>
''' 宛先の略名を変換する
''' </summary>
Public Class CAbbr

#Region "Publicメソッド"

    ''' <summary>
    ''' 略名一覧を変換する（新規作成用）
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <returns>変換後情報一覧</returns>
    Public Shared Function CreateCollection( _
        ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection _
        ) As v3.DataObjectV30.Device.Address.CAbbrCollection

        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' 略名一覧を変換する
    ''' </summary>
    ''' <param name="sourceList">変換前情報一覧</param>
    ''' <param name="destList">格納先情報一覧</param>
    ''' <param name="intStartIndex">コピー開始番号</param>
    ''' <returns>コピー件数</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
        ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
       ByVal intStartIndex As Integer _
        ) As Integer

        ' destList is forwarded as received, and the count returned comes straight from the v3
        ' converter.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' 略名を変換する
    ''' </summary>
    ''' <param name="source">変換前情報</param>
    ''' <param name="dest">変換後情報</param>
    ''' <returns>変換後情報</returns>
    Public Shared Function ConvertItem( _
        ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
        ByRef dest As v3.DataObjectV30.Device.Address.CAbbr _
       ) As v3.DataObjectV30.Device.Address.CAbbr

        ' Only a single hop is made here, unlike the V20-to-V611 classes, so source must already
        ' be in the V23 model.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

    End Function

#End Region

End Class
End Namespace
