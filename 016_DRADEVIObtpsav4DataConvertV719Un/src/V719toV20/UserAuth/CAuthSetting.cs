/*
 * Converts authentication settings and Active Directory domain info from V719 objects to v2 V20
 * objects. It chains the V719-to-V30, V30-to-V23 and V23-to-V20 converters and passes each step's
 * return value to the next.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.UserAuth
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting;
    using sUserSetting = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo;

    using dCItem2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting;
    using dCItem2soruce = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting;
    using dCItem3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting;
    using dUserSetting2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.UserAuth;
    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;
    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth;

    /// <summary>
    /// CAuthSettingのデータ変換を行うクラス
    /// </summary>
    public class CAuthSetting
    {
        #region 移送（ConvertItem)
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem2 ConvertItem(sCItem source, ref dCItem2 dest, bool IsNeedTrack)
        {
            // destV23 and destV30 are only ref targets for the first two steps, and the chain
            // moves data forward by return value. IsNeedTrack reaches only the V719-to-V30 step,
            // so anything it controls is decided there.
            dCItem2soruce destV23 = null; //ボール紙の箱
            dCItem3 destV30 = null; //ボール紙の箱

            //直接変換するとうまくいかないため、 V23に変換してから変換してます
            return V23toV20.CAuthSetting.ConvertItem(V30toV23.CAuthSetting.ConvertItem(V719toV30.CAuthSetting.ConvertItem(source, ref destV30, IsNeedTrack), ref destV23), ref dest);
        }
        /// <summary>
        /// 個別リストデータクラス移送
        /// </summary>
        /// <param name="source">変換元リストデータクラス</param>
        /// <param name="dest">変換先リストデータクラス</param>
        /// <returns>変換後リストデータクラス</returns>
        public static dUserSetting2 ConvertList(sUserSetting source)
        {
            // The domain info passes through all three ConvertList steps with no destination and
            // no option argument. The result is whatever the V23-to-V20 step returns.
            return V23toV20.CAuthSetting.ConvertList(V30toV23.CAuthSetting.ConvertList(V719toV30.CAuthSetting.ConvertList(source)));
        }
        #endregion

    }
}
