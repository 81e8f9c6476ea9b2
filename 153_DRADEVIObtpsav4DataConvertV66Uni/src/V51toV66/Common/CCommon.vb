' Shared helpers for the V51 to V66 conversion. One translates edit-flag enum values between the
' two versions. The other remaps function-limit strings for monochrome devices. Neither keeps any
' state, so the result depends on the argument alone.
Option Strict On
Namespace V51toV66.Common
  ''' <summary>
  ''' Commonクラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CCommon

    ''' <summary>
    ''' Maps each of the seven listed V51 edit flags to the V66 member with the same name. A value
    ''' not listed falls through the Select without a Return, so the function returns the default
    ''' value of the V66 enum, which is zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
      Select Case objEditFlag
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
        Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

    End Function


    '----------------------------------------------------------------
    ' 機能  : モノクロ機用に機能制限 カラーカット™の文字列変更
    ' 返り値: 変換後の機能制限
    ' 引数  : 機能制限
    ' 機能説明: 変換
    '----------------------------------------------------------------
    Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

      ' Nothing becomes an empty string rather than an error.
      If source Is Nothing Then
        Return ""
      End If

      ' For monochrome use, "BlackOnly" is widened to "All", while "All" and "Off" pass through
      ' unchanged. Any other text becomes "Off". For example, "BlackOnly" returns "All" and
      ' "ColorOnly" returns "Off".
      Select Case source
        Case "All"
          Return source
        Case "BlackOnly"
          Return "All"
        Case "Off"
          Return source
        Case Else
          Return "Off"
      End Select

    End Function
  End Class
End Namespace
