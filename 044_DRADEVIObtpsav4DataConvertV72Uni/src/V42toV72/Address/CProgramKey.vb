' Converts V42 program-key entries to V72, singly or per list with one output per input in order,
' by filling SetDefault(True) defaults, copying matching properties through CTransferByReflection,
' and then mapping EditFlag through Common.CCommon.GetEditFlag so that it does not depend on the
' reflection copy.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V42toV72.Address
    Public Class CProgramKey


        Public Shared Function Convert(ByVal sourceList As V42.Address.CProgramKeyCollection) As V72.Address.CProgramKeyCollection
            Dim dest As New V72.Address.CProgramKeyCollection()
            For Each entry As V42.Address.CProgramKey In sourceList
                dest.Add(CProgramKey.Convert(entry))
            Next
            Return dest

        End Function

        Public Shared Function Convert(ByVal source As V42.Address.CProgramKey) As V72.Address.CProgramKey
            Dim dest As New V72.Address.CProgramKey()


            dest.SetDefault(True)
            '同一クラス名の同一プロパティをコピーする
            Call CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
