' Converts v2.3 address abbreviation data to v3.0 by forwarding each call, with the same
' arguments, to the matching CAbbr converter in DataConvertV30's V23toV30 namespace. The class
' adds no logic or state, so results, status codes and null handling are exactly those of the
' delegated methods.
Namespace V23toV30.Address
''' <summary>
''' Has only shared members and is used without an instance.
''' </summary>
Public Class CAbbr

#Region "CreateHeadData"

    ''' <summary>
    ''' 変換元設定値から変換後のデータオブジェクトを生成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        ' Delegates collection creation directly. An empty or Nothing list is handled entirely by
        ' the v3.0 converter.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="sourceList">変換元設定情報</param>
    ''' <param name="destList">変換後設定情報</param>
    ''' <param name="intStartIndex">コピー先の開始位置</param>
    ''' <returns>0:正常終了 1:エラー</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Forwards destList ByRef, so a reassignment by the delegate reaches the caller. The 0/1
        ' status is returned unchanged.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    '-------------------------------------------------
    ' abbr
    '-------------------------------------------------
    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

        ' dest is passed on ByRef, and the return value is the v3.0 abbreviation built by the
        ' delegate.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
    End Function

#End Region

End Class
End Namespace
