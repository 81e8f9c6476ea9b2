// Written from the V345toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Common
{
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

  /// <summary>
  /// 共通系（10000）
  /// </summary>
  /// <remarks>V345からV74への変換を行う(移植開発)</remarks>
  public class CCommon
  {

    /// <summary>
    /// 編集フラグの変換
    /// </summary>
    /// <param name="objEditFlag">元の値</param>
    /// <returns>変換後の値</returns>
    /// <remarks>V345からV74への変換を行う(移植開発)</remarks>
    public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV345.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
      // Maps each V345 edit flag to the V7.19 flag with the same name. Only these four source
      // values are matched.
      switch (objEditFlag)
      {
        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered:
          return EEditFlag.Registered;
            break;
        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended:
          return EEditFlag.Appended;
            break;
        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted:
          return EEditFlag.Deleted;
            break;
        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
          return EEditFlag.Modified;
            break;
      }
        // Any other source value falls through to here and becomes default(EEditFlag) of the V7.19
        // enum. That is the enum value 0, whichever member carries it, if any.
        return default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
    }

  }
}
