/*
 * Converts V66 program-key entries into V719 entries one by one, in order, with no filtering. Each
 * entry starts from SetDefault(true). A reflection transfer then copies the source properties onto
 * the new object, and the edit flag is mapped last.
 */
using System.Xml.Serialization;

using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter;
using DevAdress = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address;

using US = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using US_P = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Address
{
    using _Equals = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common.CCommon;

    /// <summary>
    /// アドレス帳 プログラム情報
    /// </summary>
    public class CProgramKey
    {
        #region Public Methods (2)

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="sourceList"> 変換元 プログラム情報リスト </param>
        /// <returns> 変換先 プログラム情報リスト </returns>
        public static US.CProgramKeyCollection Convert(CProgramKeyCollection sourceList)
        {
            US.CProgramKeyCollection toList = new US.CProgramKeyCollection();
            foreach (DevAdress.CProgramKey item in sourceList)
            {
                toList.Add(Convert(item));
            }
            return toList;
        }

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="source"> 変換元 プログラム情報 </param>
        /// <returns> 変換先 プログラム情報 </returns>
        public static US.CProgramKey Convert(DevAdress.CProgramKey source)
        {
            US.CProgramKey dest = new US.CProgramKey();
            dest.SetDefault(true);

            // Transfer takes the target as a ref object, so dest goes through temp. Only changes
            // made to the object that dest refers to end up in the result.
            object temp = (object)dest;
            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.PropToField);
            // Setting EditFlag after the transfer makes the mapped V719 flag the final value,
            // whatever the reflection copy wrote.
            dest.EditFlag = _Equals.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion Public Methods
    }
}
