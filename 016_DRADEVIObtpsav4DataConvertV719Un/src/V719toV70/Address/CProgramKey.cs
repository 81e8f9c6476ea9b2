// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using KOBA = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using VOBA = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address
{
    /// <summary>
    /// アドレス帳データの変換クラス
    /// </summary>
    public class CProgramKey
    {

        /// <summary>
        /// V719→V70　無条件変換の場合
        /// </summary>
        /// <param name="sourceList">この形が与えられます。V719</param>
        /// <returns>この形を返却してください。V70</returns>
        public static VOBA.CProgramKeyCollection
            Convert(KOBA.CProgramKeyCollection sourceList)
        {
            VOBA.CProgramKeyCollection destList =
                new VOBA.CProgramKeyCollection();

            foreach (KOBA.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// 無条件変換のメソッドを切り出す
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static VOBA.CProgramKey
            Convert(KOBA.CProgramKey source)
        {
            VOBA.CProgramKey dest =
                new VOBA.CProgramKey();
            // Defaults come first so that V70 properties the reflection copy does not fill keep a
            // defined value.
            dest.SetDefault(true);

            object objDest = dest;
            // Reflection copies V719 fields onto same-named V70 properties; EditFlag is overwritten
            // right after because its values differ between versions.
            CTransferByReflection.Transfer(source
                    , ref objDest
                    , CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlagは別個マッピングしてあげないと
            // 表記の違いでそのままだと使えない
            dest.EditFlag =
                UnityToUnity.V719toV70.Common.CCommon
                    .GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
