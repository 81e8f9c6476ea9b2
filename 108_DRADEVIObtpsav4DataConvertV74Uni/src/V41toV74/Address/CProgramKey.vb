' Converts V41 program-key entries and their collections into V74 form. The collection overload
' passes each entry to the single-item overload, so order and count match the source. Each item
' starts as a new V74 object reset by SetDefault(True). CTransferByReflection then fills it from
' the source, and last its EditFlag is set from CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V41toV74.Common

Namespace V41toV74.Address
    Public Class CProgramKey
        'Add 11/02/10
        '-------------------------
        'Convert

        '--<説明>----------------
        'Copy From Convert.
        '---------------11/02/10
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
            ' An empty source list gives an empty V74 collection; no entry is skipped or filtered.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey

            dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
            For Each source In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function
        'Add 11/02/10
        '-------------------------
        'Convert

        '--<説明>----------------
        '以下理由によりリフレクションにて対応
        'Delete <End flg>
        'CProgramKey.LogicKey -> CProgramKey.Key

        '---------------11/02/10
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            'Parameterはリフレクションにより転記
            '転記から漏れたのはPositionプロパティのみになる
            Dim objDest As Object
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey

            dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            ' Defaults are applied before the transfer, so any property the transfer leaves
            ' untouched keeps its V74 default value.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)      'リフレクション対応
            ' Assigned after the transfer, so the flag mapped by GetEditFlag is the one the
            ' returned object keeps.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

    End Class
End Namespace
