// Written from the V77toV422 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Common
{
   /// <summary>
   /// Shared helper for the V7.19 to V4.2.2 converters, which call GetEditFlag for each edit flag
   /// they carry over.
   /// </summary>
   public class CCommon
   {
      public static DataObjectV422.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
      {

         // Starts at the default (zero) value of the V4.2.2 enum, which is what comes back for any
         // source value other than the four cases below, such as an undefined numeric flag.
         DataObjectV422.Device.Common.CEnumDefine.EEditFlag ieFlag = default(DataObjectV422.Device.Common.CEnumDefine.EEditFlag);

         // Each of the four V7.19 flags maps to the V4.2.2 flag of the same name.
         switch (objEditFlag)
         {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
         }

         return ieFlag;
      }

   }
}
