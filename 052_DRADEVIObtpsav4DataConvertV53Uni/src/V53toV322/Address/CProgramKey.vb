' Converts program key entries from V53 to V322 data objects, either a whole collection or one
' entry at a time. The collection overload passes every entry, in order and without filtering, to
' the single-item overload. That overload resets the new object to defaults, copies data from the
' source through CTransferByReflection and then sets EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV322.Address
    Public Class CProgramKey

        ''' ********************************************************************************
        ''' <summary>
        ''' ProgramKeyコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元のデータコレクション</param>
        ''' <returns>変換後のデータコレクション</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection

            '変換後コレクション作成
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection

            ' An empty source gives an empty collection; the result order follows sourceList.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In sourceList

                'コピー処理
                destList.Add(Convert(source))

            Next

            Return destList

        End Function

        ''' ********************************************************************************
        ''' <summary>
        ''' ProgramKey変換
        ''' </summary>
        ''' <param name="source">変換元のデータ情報</param>
        ''' <returns>変換後のデータ情報</returns>
        ''' <remarks>
        ''' <para>Historyt: </para>
        ''' </remarks>
        ''' ********************************************************************************
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey

            ' SetDefault(True) runs before Transfer so anything Transfer leaves unset keeps its
            ' default, and EditFlag is assigned after it so the converted flag is final.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey

            '全部デフォルト値でセット
            dest.SetDefault(True)

            '同一情報をコピー
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '更新区分
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
