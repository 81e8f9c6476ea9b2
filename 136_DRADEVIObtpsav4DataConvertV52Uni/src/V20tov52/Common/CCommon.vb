' Declares a conversion from the V2.0 edit-flag enum to the DataObjectV52 one; the aliases keep
' the two same-named types apart.
Imports Editflg50 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
Imports Editflg20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag

Namespace V20tov52.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As Editflg20) As Editflg50

            Select Case objEditFlag

            End Select

        End Function

    End Class

End Namespace
