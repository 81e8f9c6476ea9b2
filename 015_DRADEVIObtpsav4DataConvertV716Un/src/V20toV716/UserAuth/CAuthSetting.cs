/// <summary>
/// CAuthSetting クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.UserAuth
{
    /// <summary>
    /// [ユーザー認証設定] データ変換
    /// </summary>
    public class CAuthSetting
    {
        #region パブリック メソッド
        /// <summary>
        /// [ユーザー認証設定] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <param name="IsMonochrome">モノクロ機の場合はtrue</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting dest,
            bool IsMonochrome)
        {
            // Both intermediates start as null. Each converter receives its target by ref, and the
            // returned object, not the ref value, is what the next step consumes.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting Src1 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting Src2 = null;

            // Src1 is passed by ref and also assigned from the result, so the returned object wins
            // if the converter assigns the ref differently.
            Src1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref Src1);

            Src2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(Src1, ref Src2);

            // Only this last V716 step receives the caller's dest and IsMonochrome. The V23 and
            // V30 objects stay local, and the monochrome flag plays no part in the earlier stages.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth.CAuthSetting.ConvertItem(Src2, ref dest, IsMonochrome);
        }

        /// <summary>
        /// [ユーザー認証設定] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // This is the same three-stage chain as ConvertItem, applied to a single Active
            // Directory domain entry, with the same null-start intermediates.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo Src1 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo Src2 = null;

            Src1 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref Src1);

            Src2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(Src1, ref Src2);

            // The caller's dest is touched only here. This conversion has no monochrome flag, so
            // every stage takes just a source and a target.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth.CAuthSetting.ConvertList(Src2, ref dest);
        }
        #endregion
    }
}
