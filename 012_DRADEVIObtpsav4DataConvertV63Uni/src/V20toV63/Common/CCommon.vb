Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common

Namespace V20toV63.Common
    ''' <summary>
    ''' EditFlag変換クラス
    ''' </summary>
    Public Class CCommon


        ''' <summary>
        ''' EditFlagの値をV6312のEditFlagに変換します
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag変換元</param>
        ''' <returns>V6312のEditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag

        End Function


    End Class

End Namespace
