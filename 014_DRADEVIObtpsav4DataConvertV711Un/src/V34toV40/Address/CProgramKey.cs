/*
 * Converts program-key settings from the Raster (V34) object model to the Libjocket (V40) one. The
 * collection Convert maps every entry in source order with no filtering. Each item starts from
 * SetDefault(true) and is then filled by a reflection property-to-property copy. Its edit flag is
 * finally mapped through Common.CCommon.GetEditFlag.
 */
using Raster = DRADEVIO.bt.psa.v4.DataObjectV34;
using Libjocket = DRADEVIO.bt.psa.v4.DataObjectV40;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV40.Address
{
    /// <summary>
    /// プログラムキー情報を変換するクラスです。
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキー設定情報コレクションを作成し返します。<br></br>
        /// </summary>
        /// <param name="sourceList">ラスタのプログラムキー設定情報コレクション</param>
        public static Libjocket.Device.Address.CProgramKeyCollection Convert
            (Raster.Device.Address.CProgramKeyCollection sourceList)
        {
            Libjocket.Device.Address.CProgramKeyCollection list = new Libjocket.Device.Address.CProgramKeyCollection();
            foreach (Raster.Device.Address.CProgramKey source in sourceList)
            {
                list.Add(Convert(source));
            }
            return list;
        }

        /// <summary>
        /// プログラムキー設定情報を変換し返します。<br></br>
        /// </summary>
        /// <param name="source">変換元のプログラムキー設定情報</param>
        public static Libjocket.Device.Address.CProgramKey Convert(Raster.Device.Address.CProgramKey source)
        {
            Libjocket.Device.Address.CProgramKey dest = new Libjocket.Device.Address.CProgramKey();
            // Properties the reflection copy does not write keep the values SetDefault gives them.
            dest.SetDefault(true);

            //本情報はデバイスからファイルとして扱われる(読み込み専用)想定のであるので、プロパティ単位のコピーとする
            object oDest = dest;
            // The edit flag assigned after this call replaces any value the property copy put
            // there.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToProp);

            //編集フラグを変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
