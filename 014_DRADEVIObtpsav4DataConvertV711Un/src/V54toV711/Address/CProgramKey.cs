
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.Address
{

    /// <summary>
    /// Converts program keys through the same reflection transfer as CAbbr.Convert. Every source
    /// entry is kept.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 投入されたコレクションの全アイテムを変換する。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CProgramKeyCollection Convert(DataObjectV54.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV711.Device.Address.CProgramKeyCollection result = new DataObjectV711.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV54.Device.Address.CProgramKey oldItem in sourceList)
            {
                result.Add(Convert(oldItem));
            }

            return result;
        }

        /// <summary>
        /// 単一のアイテムを変換する。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CProgramKey Convert(DataObjectV54.Device.Address.CProgramKey source)
        {
            DataObjectV711.Device.Address.CProgramKey result = new DataObjectV711.Device.Address.CProgramKey();
            // Defaults are set first so any property not transferred stays at its V711 default. The
            // edit flag is written last and overrides the transferred value.
            result.SetDefault(true);

            { object refObj = result; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

            //編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return result;
        }

    }
}
