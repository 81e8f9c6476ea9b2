' Converts address-book program-key entries from V65 to V611 by copying properties through
' CTransferByReflection onto a defaulted V611 object and then mapping EditFlag through
' CCommon.GetEditFlag. The list overload applies this to each entry in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V65toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address

Namespace V65toV611.Address

    ''' <summary>
    ''' アドレス帳.プログラムキー一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        Public Shared Function Convert(sourceList As CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' objDest refers to the same object as dest, so what the transfer writes through it
            ' shows up in dest, and the EditFlag set afterwards is the value that stays.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            With dest
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function

    End Class

End Namespace
