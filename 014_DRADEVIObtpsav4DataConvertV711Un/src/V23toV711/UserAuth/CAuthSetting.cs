/*
 * Converts the authentication configuration from V23 to V711 in two hops through the V30
 * structure, and leaves every field mapping to the V23toV30 and V30toV711 converters of the same
 * name. ConvertItem converts the whole configuration object, and ConvertList converts the Active
 * Directory domain information. Each method passes a null V30 working variable by ref to the first
 * hop. It then feeds that hop's return value and the caller's ref destination into the second hop.
 * The monochrome flag reaches only the second hop.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.UserAuth
{
    /// <summary>
    /// 認証機能コンフィグクラスのV7.11の変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証機能コンフィグクラスをV7.11の構造に変換する
        /// </summary>
        /// <param name="source">認証機能コンフィグクラス(入力)</param>
        /// <param name="dest">認証機能コンフィグクラス(出力)</param>
        /// <param name="IsMonochrom">モノクロフラグ</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting dest, bool IsMonochrom)
        {
            // Starts null and is passed by ref because the V23toV30 signature requires a ref
            // argument; the value carried forward is the return value tmpData, not this variable.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting sourceWork = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting tmpData = DataConvertV30.UserAuth.CAuthSetting.ConvertItem(source, ref sourceWork);

            // dest is passed on by ref, so anything the V30toV711 converter assigns to it reaches
            // the caller's variable as well as being returned.
            return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CAuthSetting.ConvertItem(tmpData, ref dest, IsMonochrom);
        }
        #region 不要

        /// <summary>
        /// Activedirectoryドメイン情報コレクションをV7.11の構造に変換する
        /// </summary>
        /// <param name="source">Activedirectoryドメイン情報コレクション(入力)</param>
        /// <param name="dest">Activedirectoryドメイン情報コレクション(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same two-hop pattern as ConvertItem, with no monochrome flag; the null V30 slot only
            // satisfies the ref parameter of the first hop.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo sourceWork = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmpData = DataConvertV30.UserAuth.CAuthSetting.ConvertList(source, ref sourceWork);

            return DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CAuthSetting.ConvertList(tmpData, ref dest);

        }
        #endregion
    }
}
