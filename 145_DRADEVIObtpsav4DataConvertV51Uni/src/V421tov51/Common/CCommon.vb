' Maps a V421 edit flag to the V51 edit flag of the same name, with one case for each of the seven
' members listed.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V421tov51.Common
Imports PT = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421tov51.Common
Public Class CCommon

   ''' <summary>
   ''' A value matching none of the seven cases leaves the Select without a Return, so the function
   ''' returns the default of the V51 enum type, the value zero.
   ''' </summary>
   Public Shared Function GetEditFlag(ByVal objEditFlag As PT.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
      Select Case objEditFlag
          Case PT.CEnumDefine.EEditFlag.Modified
              Return CEnumDefine.EEditFlag.Modified
          Case PT.CEnumDefine.EEditFlag.Appended
              Return CEnumDefine.EEditFlag.Appended
          Case PT.CEnumDefine.EEditFlag.Deleted
              Return CEnumDefine.EEditFlag.Deleted
          Case PT.CEnumDefine.EEditFlag.Registered
              Return CEnumDefine.EEditFlag.Registered
          Case PT.CEnumDefine.EEditFlag.NotRegistered
              Return CEnumDefine.EEditFlag.NotRegistered
          Case PT.CEnumDefine.EEditFlag.OnError
              Return CEnumDefine.EEditFlag.OnError
          Case PT.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select
   End Function

End Class
End Namespace
