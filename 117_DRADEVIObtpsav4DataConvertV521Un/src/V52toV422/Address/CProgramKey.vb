' Copies program-key entries into new objects of the same type, one at a time or for a whole
' collection, keeping the source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV422.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As Device.Address.CProgramKeyCollection) _
                                                                As Device.Address.CProgramKeyCollection

            Dim destList As Device.Address.CProgramKeyCollection = New Device.Address.CProgramKeyCollection()

            For Each obj As Device.Address.CProgramKey In sourceList
                destList.Add(Convert(obj))
            Next

            Return (destList)

        End Function

        Public Shared Function Convert(ByVal source As Device.Address.CProgramKey) As Device.Address.CProgramKey

            Dim dest As Device.Address.CProgramKey = New Device.Address.CProgramKey

            dest.SetDefault(True)

            ' Transfer runs on the defaulted dest first; EditFlag is set after it so the
            ' GetEditFlag mapping replaces whatever Transfer left there.
            CTransferByReflection.Transfer(source, CObj(dest))

            '編集フラグの変換
            dest.EditFlag = UnityToUnity.V52toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            Return (dest)

        End Function

    End Class

End Namespace
