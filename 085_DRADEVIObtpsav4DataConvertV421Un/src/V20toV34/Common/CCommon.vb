' Provides a shared helper that accepts an edit flag of the V2 enum type and returns a value typed
' as the V34 edit-flag enum. The class holds no state.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34

Namespace V20toV34.Common
    ''' <summary>
    ''' デバイス情報クラス転送データオブジェクトを提供します。
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' [V34 S01000]EditFlagをV34のデータへ変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEditFlag</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObject.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            Dim objConvEditFlag As V4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag


            Return objConvEditFlag

        End Function


    End Class

End Namespace
