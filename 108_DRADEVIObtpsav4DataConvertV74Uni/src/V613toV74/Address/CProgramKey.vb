' Builds DataObjectV74 CProgramKey entries from DataObjectV613 ones, singly or for a whole
' collection, where the collection overload converts each source entry in order into a new
' collection. Each entry is set to SetDefault(True) values, filled from the source by
' CTransferByReflection.Transfer, and then given the EditFlag mapped by CCommon.GetEditFlag.
Option Explicit On

Namespace V613toV74.Address
    ''' <summary>
    ''' アドレス帳(プログラムキー)の設定値をコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey


        ''' <summary>
        ''' アドレス帳(プログラムキー)のリストをコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection()
            For Each item As DataObjectV613.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' アドレス帳(プログラムキー)項目をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Assigned after the transfer, so the mapped flag replaces any EditFlag value the
            ' transfer wrote.
            dest.EditFlag = DataConvertV74.UnityToUnity.V613toV74.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
