' Converts program key entries from V66s to V72, singly or as a whole list in source order with no
' filtering. Each entry starts from V72 defaults and takes its members through
' CTransferByReflection.Transfer. Its EditFlag is then mapped by CCmn.GetEditFlag, which overrides
' whatever the transfer put there.
Imports V66s = DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports CCmn = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V66stoV72.Common.CCommon

Namespace V66stoV72.Address

    Public Class CProgramKey

        ''' <summary>
        ''' 単一コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks>上書き時の時に使用</remarks>
        Public Shared Function Convert(ByVal sourceList As V66s.CProgramKeyCollection) As V72.CProgramKeyCollection

            Dim result As New V72.CProgramKeyCollection

            'V66s以降メンバーは少ないが非対応のメンバーは直接設定される

            For Each source As V66s.CProgramKey In sourceList
                result.Add(Convert(source))
            Next
            Return result

        End Function

        Public Shared Function Convert(ByVal source As V66s.CProgramKey) As V72.CProgramKey

            Dim dest As New V72.CProgramKey

            ' Defaults are set first, so the transferred values are written over them and not
            ' reset afterwards.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCmn.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
