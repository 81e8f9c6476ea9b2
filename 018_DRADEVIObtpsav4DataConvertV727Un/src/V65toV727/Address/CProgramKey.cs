// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V65toV727.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
    using V727Address = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
    using V65Address = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;

	/// <summary>
	/// Converts V65 program keys to V727. Defaults are applied first, then matching members are
	/// copied by reflection, and the edit flag is mapped last.
	/// </summary>
	public class CProgramKey
	{
        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="sourceList">アドレス帳(略式)</param>
        /// <returns>V727アドレス帳(略式)</returns>
        public static CProgramKeyCollection Convert(V65Address.CProgramKeyCollection sourceList)
        {
            CProgramKeyCollection destList = new CProgramKeyCollection();

            // リストに格納
            foreach (V65Address.CProgramKey source in sourceList)
            {

                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="source">アドレス帳(略式)</param>
        /// <returns>V727アドレス帳(略式)</returns>
        public static V727Address.CProgramKey Convert(V65Address.CProgramKey source)
        {
            V727Address.CProgramKey dest = new V727Address.CProgramKey();

            // デフォルト化
            dest.SetDefault(true);

            object dest_o = dest;
            // The reflection copy may overwrite EditFlag, so the explicit mapping after it is what
            // decides the final value.
            CTransferByReflection.Transfer(source, ref dest_o, CTransferByReflection.CopyMethod.PropToField);

            // プラグインデータ
            dest.EditFlag = V65toV727.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
	}
}
