' Maps a 2.0 EditFlag value to the 5.0 EditFlag type. The function body has no statements, so
' Visual Basic returns the 5.0 enumeration's default value, zero, for every input.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag 変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元</param>
        ''' <returns>変換後EditFlag</returns>
        ''' <remarks>変換元(2.0)</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV2.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        End Function
    End Class

End Namespace
