/*
 * Converts program-key data from the V3.1 address model to V3.0 by forwarding each call to the
 * DataConvertV31 CProgramKey converter. Collection and single-item overloads pass their argument
 * straight through and return the delegate's result, so all mapping rules and null handling live
 * there.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV30.Address
{
    /// <summary>
    /// The class is a thin entry point under this assembly's namespace; it holds no state, and both
    /// methods are static.
    /// </summary>
    public class CProgramKey
    {
        #region "配列変換"
        /// <summary>
        /// CProgramKeyクラスをＣProgramKeyCollectionに一括変換する
        /// </summary>
        /// <param name="sourceList">変換元クラス： CProgramKey クラス</param>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection sourceList)
        {
            // The V3.1 collection argument selects the delegate's collection overload, and its
            // V3.0 collection is returned unchanged.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList);
        }
        #endregion

        #region "クラス変換"
        /// <summary>
        /// CProgramKeyクラスを　CProgramKeyクラスに変換する
        /// </summary>
        /// <param name="source">変換元クラス： CProgramKey クラス</param>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey source)
        {
            // This selects the single-item overload; the result is returned without further
            // processing.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source);
        }
        #endregion
    }
}
