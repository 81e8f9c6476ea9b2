' Maps a v2 per-function edit flag onto the V40 EEditFlag type.
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Common
    Public Class CCommon

        ''' <summary>
        ''' 機能単位での編集可否オブジェクトの取得
        ''' </summary>
        ''' <param name="objEditFlag">DRADEVIO.bt.psa.v2.DataObjectのオブジェクト（機能単位の編集可否）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' result is never assigned, so the method returns the enum's default value whatever
            ' objEditFlag holds.
            Dim result As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Return result
        End Function
    End Class
End Namespace
