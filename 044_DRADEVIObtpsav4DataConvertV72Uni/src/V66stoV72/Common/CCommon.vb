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

    ''' <summary>
    ''' Maps each V66s edit flag to the V72 flag of the same name. A value not listed falls through
    ''' every Case and returns the enum's default value, so an unknown flag is not rejected. A flag
    ''' added to the V66s enum needs its own Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

      Dim enumRetEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

      Select Case objEditFlag
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Add
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Copy
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Copy
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Delete
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Edit
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.LsSet
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.LsSet
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Move
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Move
        Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.SecuritySet
          enumRetEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.SecuritySet
      End Select

      Return enumRetEditFlag
    End Function

#End Region

  End Class
End Namespace
