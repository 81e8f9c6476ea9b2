' Maps a V66s edit flag one to one onto the V72 edit flag with the same name.
Namespace V66stoV72.Common
  ''' <summary>
  ''' 共通のコンバートを行うクラスです。
  ''' </summary>
  Public Class CCommon

#Region " Fields "
#End Region

#Region " Constructors and Destructor "
#End Region

#Region " Properties "
#End Region

#Region " Methods "

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

      Dim enumRetEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

      ' Each of the seven known V66s members returns the V72 member with the same name directly.
      Select Case objEditFlag
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
          Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
              Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
      End Select

      ' enumRetEditFlag is never assigned, so any value outside the seven cases yields the default
      ' (zero) value of the V72 enum.
      Return enumRetEditFlag
    End Function

#End Region

  End Class
End Namespace
