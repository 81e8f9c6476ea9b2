/*
 * Converts V70 program key entries into V711 entries, either singly or for a whole collection in
 * source order with no filtering. Each item gets SetDefault(true), then a reflection copy of the
 * source using the PropToField method. Its edit flag is then mapped by CCommon.GetEditFlag, which
 * overrides anything the copy put there.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Common;
using PSA_D = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using PSA_S = DRADEVIO.bt.psa.v4.DataObjectV70.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// CProgramKeyCollection全体変換を行う
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static PSA_D.Address.CProgramKeyCollection Convert(PSA_S.Address.CProgramKeyCollection sourceList)
        {
            PSA_D.Address.CProgramKeyCollection destList = new PSA_D.Address.CProgramKeyCollection();
            foreach (PSA_S.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CProgramKey単体変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static PSA_D.Address.CProgramKey Convert(PSA_S.Address.CProgramKey source)
        {
            PSA_D.Address.CProgramKey dest = new PSA_D.Address.CProgramKey();
            //デフォルト値をセット
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, which is why dest is passed through an
            // object variable.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            //変更点
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
