/*
 * Converts a V79 edit-flag value into the V4.2.2 edit-flag value with the same member name. It
 * uses an explicit switch, so the result does not depend on the two enums sharing numeric values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV422.Common
{
   /// <summary>
   /// Maps the edit flag between the two formats one for one, by matching member name.
   /// </summary>
   public class CCommon
   {
      /// <summary>
      /// Static and stateless, so it can be called at any point in a conversion. The result depends
      /// only on the argument, which is a value type and cannot be null.
      /// </summary>
      public static DataObjectV422.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
      {

         // Starting from the V4.2.2 default keeps the variable assigned on every path, including
         // the path where no case matches. Adding a member to either enum needs a new case here,
         // or the new member falls through.
         DataObjectV422.Device.Common.CEnumDefine.EEditFlag ieFlag = default(DataObjectV422.Device.Common.CEnumDefine.EEditFlag);

         // A value outside the seven listed cases falls through and returns the V4.2.2 enum's zero
         // value instead of throwing.
         switch (objEditFlag)
         {
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
               ieFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
             break;
         }

         return ieFlag;
      }

   }
}
