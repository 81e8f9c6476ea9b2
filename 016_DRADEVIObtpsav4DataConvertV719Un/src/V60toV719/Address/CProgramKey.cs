// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Address
{
    /// <summary>
    /// Converts V60 program key entries to V719, copying them by reflection.
    /// </summary>
    public class CProgramKey
    {

        #region Static


        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V60の宛先情報リスト</param>
        /// <returns>V719の宛先情報リスト</returns>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(
            DataObjectV60.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList =
                new DataObjectV719.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV60.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="source">V60の宛先情報</param>
        /// <returns>V719の宛先情報</returns>
        public static DataObjectV719.Device.Address.CProgramKey Convert(
            DataObjectV60.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey dest =
                new DataObjectV719.Device.Address.CProgramKey();

            // Defaults come first so destination fields with no matching source property keep V719
            // defaults.
            dest.SetDefault(true);

            object objDest = dest;

            // The destination is boxed into an object because Transfer takes it by ref as object;
            // dest still points to the same instance afterwards.
            CTransferByReflection.Transfer(
                source, ref objDest,
                CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is mapped explicitly after the copy because the V60 and V719 enums are
            // different types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion

    }
}
