/*
 * Translates a V711 edit flag into the V422 flag of the same name, but only for Registered,
 * Appended and Modified. Every other V711 value, Deleted included, comes back as the V422 enum's
 * zero value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV422.Common
{
   public class CCommon
   {
      public static DataObjectV422.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
      {

         // Keeps the zero value unless one of the three cases below assigns it.
         DataObjectV422.Device.Common.CEnumDefine.EEditFlag ieFlag = default(DataObjectV422.Device.Common.CEnumDefine.EEditFlag);

         switch (objEditFlag)
         {
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified;

                break;
         }

         return ieFlag;
      }

   }
}
