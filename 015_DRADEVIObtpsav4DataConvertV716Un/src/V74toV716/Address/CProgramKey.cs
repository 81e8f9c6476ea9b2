/*
 * Converts program-key entries from V74 to V716 in source order, making one new object per entry
 * with no filtering. Each entry is filled by a reflection copy over its defaults, and its edit
 * flag is then mapped between the two enum types.
 */
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ADRSS716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using ADRSSPARAM716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V74toV716.Address
{
    /// <summary>
    /// CProgramKey
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換済オブジェクト</returns>
        public static ADRSS716.CProgramKeyCollection Convert(ADRSS74.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty collection, and a null source throws on the foreach.
            ADRSS716.CProgramKeyCollection destList = new ADRSS716.CProgramKeyCollection();

            foreach (ADRSS74.CProgramKey sourceItem in sourceList)
            {
                destList.Add(Convert(sourceItem));
            }
            return destList;
        }

        public static ADRSS716.CProgramKey Convert(ADRSS74.CProgramKey source)
        {
            ADRSS716.CProgramKey dest = new ADRSS716.CProgramKey();

            //メンバ数が多いため、リフレクションを使う
            dest.SetDefault(true);
            object wrkObj = dest;
            // This runs after SetDefault and before the EditFlag assignment, so copied values
            // replace the defaults and the mapped flag overrides whatever the copy writes to
            // EditFlag.
            CTransferByReflection.Transfer(source, ref wrkObj, CTransferByReflection.CopyMethod.PropToField);

          
            //EditFlag同じ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
