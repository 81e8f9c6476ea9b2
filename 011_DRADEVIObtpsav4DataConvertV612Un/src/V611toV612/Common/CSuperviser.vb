' Copies supervisor data from V611 to V612, filling the destination passed in, or a new one when
' it is Nothing.
Namespace V611toV612.Common
    Public Class CSuperviser

#Region "パラメーターセット"
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CSuperviser, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CSuperviser) _
                                As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CSuperviser

            '格納先がNULLの場合インスタンスを生成する
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CSuperviser
            End If


            With dest
                ' Only UserAccount.IdNumber is copied, so every other member of dest keeps its
                ' current value. UserAccount must already exist on dest.
                .UserAccount.IdNumber = source.UserAccount.IdNumber
            End With
            Return (dest)
        End Function
#End Region

    End Class
End Namespace
