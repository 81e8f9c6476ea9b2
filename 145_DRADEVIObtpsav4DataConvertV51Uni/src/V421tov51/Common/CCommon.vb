Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V421tov51.Common
Imports PT = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421tov51.Common
Public Class CCommon

   ''' <summary>
   ''' Maps each V421 edit flag to the V51 flag of the same name. A value not listed here falls
   ''' through and returns the zero value of the V51 enum.
   ''' </summary>
   Public Shared Function GetEditFlag(ByVal objEditFlag As PT.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
      Select Case objEditFlag
         Case PT.CEnumDefine.EEditFlag.Add
            Return CEnumDefine.EEditFlag.Add
         Case PT.CEnumDefine.EEditFlag.Delete
            Return CEnumDefine.EEditFlag.Delete
         Case PT.CEnumDefine.EEditFlag.Edit
            Return CEnumDefine.EEditFlag.Edit
         Case PT.CEnumDefine.EEditFlag.EditAdd
            Return CEnumDefine.EEditFlag.EditAdd
         Case PT.CEnumDefine.EEditFlag.None
            Return CEnumDefine.EEditFlag.None
         Case PT.CEnumDefine.EEditFlag.Transient
            Return CEnumDefine.EEditFlag.Transient
         Case PT.CEnumDefine.EEditFlag.Unknown
            Return CEnumDefine.EEditFlag.Unknown
      End Select
   End Function

End Class
End Namespace
