' Exposes the V3.2-to-V3.1 edit-flag conversion in this assembly's V32toV31.Common namespace by
' passing the value to the method of the same name in the DataConvertV32 library.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine


Namespace V32toV31.Common

    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' ２つのデータオブジェクト間で EditFlag データコンバートを実行する、クラスメソッドです。
        ''' </summary>
        ''' <param name="objEditFlag">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            ' Without the full path, CCommon would name this enclosing class, and GetEditFlag
            ' would recurse into itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class

End Namespace
