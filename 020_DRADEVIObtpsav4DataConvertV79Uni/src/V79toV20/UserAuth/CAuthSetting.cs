/*
 * Converts authentication settings and Active Directory domain entries from V79 to V20 by chaining
 * the V79→V30, V30→V23 and V23→V20 converters, each step taking the previous step's return value.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.UserAuth
{
    /// <summary>
    /// 認証関連設定を変換するクラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証関連設定のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79認証関連設定情報</param>
        /// <param name="dest">V20認証関連設定情報</param>
        /// <param name="IsNeedTrack">利用制限機能ON/OFF</param>
        /// <returns>V20認証関連設定情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting ConvertItem(DataObjectV79.Device.UserAuth.CAuthSetting source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // The two null locals are the ref destinations of the first two steps. Only the
            // objects those steps return flow into the next call, and dest is used only by the
            // final step.
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting twVar23 = null;
            global::DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting twVar30 = null;
            // IsNeedTrack is passed only to the V79→V30 step, so any effect it has is decided
            // there and carried forward in the converted data.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V79toV30.UserAuth.CAuthSetting.ConvertItem(source, ref twVar30, IsNeedTrack),
                                                                                                          ref twVar23), ref dest);
        }

        /// <summary>
        /// 認証関連設定のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79認証関連設定： Active Directory ドメイン情報</param>
        /// <returns>V20認証関連設定： Active Directory ドメイン情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Despite the name ConvertList, this converts a single domain entry stage by stage,
            // with no destination object.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V79toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
    }
}
