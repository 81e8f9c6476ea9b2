namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66stoV711.Common
{
  /// <summary>
  /// 共通のコンバートを行うクラスです。
  /// </summary>
  public class CCommon
  {

#region  Fields 
#endregion

#region  Constructors and Destructor 
#endregion

#region  Properties 
#endregion

#region  Methods 

    /// <summary>
    /// Maps each V66s edit flag to the V711 flag of the same name. A value not listed falls through
    /// every Case and returns the enum's default value, so an unknown flag is not rejected. A flag
    /// added to the V66s enum needs its own Case here.
    /// </summary>
    public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV66s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

      DataObjectV711.Device.Common.CEnumDefine.EEditFlag enumRetEditFlag = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);

      switch (objEditFlag)
      {
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
              break;
          case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
              return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
          break;
      }

      return enumRetEditFlag;
    }

#endregion

  }
}
