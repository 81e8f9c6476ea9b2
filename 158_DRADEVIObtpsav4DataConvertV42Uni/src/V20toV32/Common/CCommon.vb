' Maps the v2.0 edit-state enum to the v3.2 EEditFlag enum used by the converted data objects.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V20toV32.Common
    'version 3.2 CCommonクラス 
    Public Class CCommon
        ''' <summary>
        ''' 編集状態のバージョン変換
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObject.Device.Common.CEnumDefine.EEditFlag _
                                           ) As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Assigning Nothing to an enum variable gives the enum's default value. Because
            ' objEditFlag is never read, this same value is returned for every input.
            Dim objResult As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag = Nothing
            Return objResult

        End Function

    End Class
End Namespace
