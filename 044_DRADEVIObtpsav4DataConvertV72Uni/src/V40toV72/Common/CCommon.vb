' Shared helpers that map V40 values onto their V72 counterparts: an edit-flag enum translated
' member by member, and a setting string turned into a Boolean. The converter classes call both
' while copying V40 objects into V72 ones.
Option Explicit On
Option Strict On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports CommonV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports CommonV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V40toV72.Common
   Public Class CCommon
      '----------------------------------------------------------------------
      '機能：変換します。（EEditFlag）
      '引数：省略
      '戻値：省略
      '----------------------------------------------------------------------
      Public Shared Function GetEditFlag(ByVal objEditFlag As CommonV40.CEnumDefine.EEditFlag) As CommonV72.CEnumDefine.EEditFlag

         ' Each listed V40 member maps to the V72 member of the same name. A value not listed
         ' falls out of the Select, and the function then returns the V72 enum's default (zero)
         ' value.
         Select Case objEditFlag
             Case CommonV40.CEnumDefine.EEditFlag.Modified
                 Return CommonV72.CEnumDefine.EEditFlag.Modified
             Case CommonV40.CEnumDefine.EEditFlag.Appended
                 Return CommonV72.CEnumDefine.EEditFlag.Appended
             Case CommonV40.CEnumDefine.EEditFlag.Deleted
                 Return CommonV72.CEnumDefine.EEditFlag.Deleted
             Case CommonV40.CEnumDefine.EEditFlag.Registered
                 Return CommonV72.CEnumDefine.EEditFlag.Registered
             Case CommonV40.CEnumDefine.EEditFlag.NotRegistered
                 Return CommonV72.CEnumDefine.EEditFlag.NotRegistered
             Case CommonV40.CEnumDefine.EEditFlag.OnError
                 Return CommonV72.CEnumDefine.EEditFlag.OnError
             Case CommonV40.CEnumDefine.EEditFlag.OnErrorDuplicate
                 Return CommonV72.CEnumDefine.EEditFlag.OnErrorDuplicate
         End Select
      End Function
      '----------------------------------------------------------------------
      '機能：True/　False変換します。
      '引数：省略
      '戻値：省略
      '----------------------------------------------------------------------
      Public Shared Function ChengeBoolean(strParam As String) As Boolean
         ' An empty string gives False, and so does Nothing, since VB treats Nothing as equal to
         ' "". Otherwise CBool parses the text, so "True", "false" and numerals work ("0" gives
         ' False, "2" gives True), while any other text throws InvalidCastException.
         If (strParam = "") Then
            Return False
         Else
            Return CBool(strParam)
         End If
      End Function

   End Class
End Namespace
