/*
 * Converts version 2 user-authentication settings and Active Directory domain info into V79 form
 * by nesting three single-step converters, with V20 to V23 innermost, then V23 to V30, then V30 to
 * V79. Each method keeps one null local per intermediate version and hands it by ref to its stage.
 * Each stage's return value is fed straight into the next call, and only the final dest belongs to
 * the caller.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.UserAuth
{
    public class CAuthSetting
    {
        // 2014/09/02
        // 認証設定を変換
        public static v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(
            v2.DataObject.Device.UserAuth.CAuthSetting source,
            ref v4.DataObjectV79.Device.UserAuth.CAuthSetting dest,
            bool IsMonochrome)
        {
            // Both intermediates start null and serve only as by-ref slots for the inner
            // converters; whatever they hold afterwards is never read here, since the chain passes
            // return values forward.
            v2.DataObjectV23.Device.UserAuth.CAuthSetting objV23 = null;
            v3.DataObjectV30.Device.UserAuth.CAuthSetting objV30 = null;
            // IsMonochrome reaches only the last stage, V30 to V79; the earlier stages take no
            // such flag.
            return
                v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CAuthSetting.ConvertItem(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.
                    CAuthSetting.ConvertItem(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.
                            ConvertItem(source, ref objV23),
                        ref objV30
                        ), ref dest, IsMonochrome);
        }

        // 2014/09/08
        // Adユーザー認証ドメイン情報を変換
        public static v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
                                                                                                        ref v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objV23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo objV30 = null;
            // Unlike ConvertItem, the domain-info chain takes no monochrome flag at any stage.
            return
                v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CAuthSetting.ConvertList(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.
                    CAuthSetting.ConvertList(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.
                            ConvertList(source, ref objV23),
                        ref objV30
                        ), ref dest);
        }
    }
}
