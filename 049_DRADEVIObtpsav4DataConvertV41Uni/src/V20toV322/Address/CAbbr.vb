' Converts version-2 CAbbr address data to the V322 types by running it through three converters
' in order: V20 to V23, V23 to V40, then V40 to V322. Each public method builds the V23 and V40
' intermediates itself and gives the caller's destination only to the last stage. Nothing is
' shared between calls, so the methods can be used independently.
Namespace V20toV322.Address
    '*********************************************************************************
    '機能：短縮に入っている登録情報を設定する
    '備考：
    '生成：2014.03.19
    '変更：
    '*********************************************************************************
    Public Class CAbbr

        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection

            ' The inner call runs first: sourceList becomes a V23 collection, which the V23toV40
            ' converter then turns into after2.
            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' Only the V40 collection reaches the V322 converter; sourceList is not consulted
            ' again.
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(after2)

        End Function

        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Int32 _
            ) As Int32

            ' This is the same two-stage preparation as in CreateCollection, done in full before
            ' any entry is moved.
            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection = _
                DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            ' destList and intStartIndex go untouched to the V40-to-V322 MoveCollection, whose
            ' count is returned.
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(after2, destList, intStartIndex)

        End Function

        '*************************
        '
        ' 機能　：　CAbbrV2 -> CAbbr3_2_2 へ変換する
        '
        ' 引数　：　Source CAbbrV2
        ' 　　　　　Dest   CAbbrV3_2_2
        '
        ' 戻り値：　CAbbr3_2_2
        '
        '*************************
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr _
            ) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr


            Dim after1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' The first stage is given Nothing, so it does not write into any caller object.
            after1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)

            Dim after2 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            ' The V40 stage also gets Nothing and works only from after1.
            after2 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(after1, Nothing)

            ' dest is used only here, in the final V40-to-V322 step.
            Return DataConvertV41.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(after2, dest)

        End Function

    End Class

End Namespace
