/*
 * Converts V511s program key entries into V719 objects, one for each source entry and in the same
 * order, with no filtering. Each entry gets SetDefault values, then a reflection copy from the
 * source, and finally an EditFlag mapped through GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.Address
{
    /// <summary>
    /// ProgramKeyデータ変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// ProgramKeyを変換する
        /// </summary>
        /// <param name="sourceList">コンバート元</param>
        /// <returns>ProgramKey</returns>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV511s.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV511s.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// DataObjectV511stoV719のProgramKey用Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV511s.Device.Address.CProgramKey source)
        {
            // Defaults are applied first, so members the reflection copy does not set keep their
            // default values.
            var ret = new DataObjectV719.Device.Address.CProgramKey();
            ret.SetDefault(true);
            // Transfer takes its target as a ref object, which is why ret is aliased through an
            // object-typed variable.
            object dest = ret;

            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the copy, so the mapped value always wins over anything
            // Transfer wrote.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }
    }
}
