/*
 * Upgrades version-2 user records to the V716 user-auth layout by chaining the V20-to-V23,
 * V23-to-V30 and V30-to-V716 converters, with the application options reaching only the final
 * stage. Single users and auth user settings get an extra pass after the chain, in which six
 * function-limit flags are overwritten with the version-2 IsEnableOther value whatever the chain
 * set them to. A collection move builds a full V30 collection first and then hands it to the last
 * stage with the caller's list and start index.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V3 = DRADEVIO.bt.psa.v3;
using V30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.UserAuth
{
  public class CUser
  {
    public static CUserInfoCollection CreateCollection(
      V2.CUserInfoCollection sourceList,
      CAppOption oAppOption)
    {
      // Only the final stage takes oAppOption, and the earlier stages convert without it.
      return UnityToUnity.V30toV716.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
    }

    public static int MoveCollection(
      V2.CUserInfoCollection sourceList,
      ref CUserInfoCollection destList,
      int intStartIndex,
      CAppOption oAppOption)
    {
      // The returned int is whatever the V30-to-V716 move reports after writing into destList from
      // intStartIndex.
      return UnityToUnity.V30toV716.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
    }

    public static CUserInfo ConvertItem(
      V2.CUserInfo source,
      CUserInfo dest,
      CAppOption oAppOption)
    {
      // The typed null casts select the intermediate ConvertItem overloads and give them no
      // existing target. The lines below dereference the result, so the chain must return a user
      // whose AuthUserSetting and FunctionLimit are set.
      CUserInfo cuserInfo = UnityToUnity.V30toV716.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, (V23.CUserInfo) null), (V3.DataObjectV30.Device.UserAuth.CUserInfo) null), dest, oAppOption);
      // These flags are overwritten after the chain so that all six follow IsEnableOther. For
      // example, IsEnableOther false turns off manual address input, scan to USB, mobile print,
      // web browser, USB read and auth device.
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      cuserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
      return cuserInfo;
    }

    public static CAuthUserSetting ConvertAuthUserSetting(
      V2Parameter.CAuthUserSetting source,
      ref CAuthUserSetting dest,
      CAppOption oAppOption)
    {
      V23Parameter.CAuthUserSetting destV23 = null;
      V30Parameter.CAuthUserSetting destV30 = null;
      // The intermediate targets start null, and only the caller's dest and oAppOption reach the
      // last stage.
      CAuthUserSetting destUnity = UnityToUnity.V30toV716.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref destV23), ref destV30), ref dest, oAppOption);
      // Mirrors the override in ConvertItem, so converting the setting on its own gives the same
      // six flags as converting the whole user.
      destUnity.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
      destUnity.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
      destUnity.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
      destUnity.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
      destUnity.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
      destUnity.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
      return destUnity;
    }

    public static CTypeCounter ConvertTypeCounter(
      V2Parameter.CTypeCounter source,
      ref CTypeCounter dest)
    {
      V23Parameter.CTypeCounter destV23 = null;
      V30Parameter.CTypeCounter destV30 = null;
      // Counters take the same three-stage chain, with no app options and no function-limit
      // override.
      return UnityToUnity.V30toV716.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
    }

    public static CSizeCounter ConvertSizeCounter(
      V2Parameter.CSizeCounter source,
      ref CSizeCounter dest)
    {
      V23Parameter.CSizeCounter destV23 = null;
      V30Parameter.CSizeCounter destV30 = null;
      // Size counters follow the same path as type counters, with fresh null intermediates on each
      // call.
      return UnityToUnity.V30toV716.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
    }
  }
}
