' Maps a V20 edit flag to the V60 edit flag type for the conversion code.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2

Namespace V20toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagをレガシー⇔ユニティ間で相互に変換します
        ''' </summary>
        ''' <param name="objEditFlag">変換前のEditFlag</param>
        ''' <returns>変換後のEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As TO_V20.DataObject.Device.Common.CEnumDefine.EEditFlag) As TO_V60.DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' Assigning Nothing to an enum variable yields its zero value, so the flag returned is
            ' that zero-valued member for every input.
            Dim objReturnVal As TO_V60.DataObjectV60.Device.Common.CEnumDefine.EEditFlag = Nothing
            Return objReturnVal
        End Function

    End Class
End Namespace
