/*
 * Upgrades version-2 authentication settings and Active Directory domain entries to the V50 layout
 * by chaining three converters: V20 to V23, V23 to V30, then V30 to V50. Each intermediate result
 * exists only inside one call, so the caller gets back just the final object.
 */
using V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using V50Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using V2Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV50.UserAuth
{
  public class CAuthSetting
  {
    public static V50.CAuthSetting ConvertItem(V2.CAuthSetting source, ref V50.CAuthSetting dest)
    {
      // Both intermediate targets start null, so the V23 and V30 stages get no prior object to
      // reuse, and only the caller's dest reaches the last stage.
      V23.CAuthSetting destV23 = null;
      V3.CAuthSetting destV30 = null;
      return UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref destV23), ref destV30), ref dest);
    }

    public static V50Parameter.CActiveDirectoryDomainInfo ConvertList(
      V2Parameter.CActiveDirectoryDomainInfo source,
      ref V50Parameter.CActiveDirectoryDomainInfo dest)
    {
      V23Parameter.CActiveDirectoryDomainInfo destV23 = null;
      V30.CActiveDirectoryDomainInfo destV30 = null;
      // Follows the same three-stage chain as ConvertItem, applied to one domain entry instead of
      // the whole setting.
      return UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref destV23), ref destV30), ref dest);
    }
  }
}
