Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace V20toV32.Common
  ''' <summary>CCommon の概要の説明です</summary>
  Public Class CCommon
    ''' <summary>
    ''' V20とV23とV30のEnumDefine.EEditFlagからV32のEnumDefine.EEditFlagへ変換します。
    ''' </summary>
    ''' <param name="objEditFlag">変換元データ</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

      ' 未実装(ラッピング出来ない)
      Return Nothing
    End Function
  End Class
End Namespace
