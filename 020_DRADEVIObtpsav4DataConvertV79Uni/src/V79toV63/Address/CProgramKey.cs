/*
 * Converts V79 program-key entries into V63 ones. The list overload converts every entry in source
 * order. Each entry is copied by reflection onto a V63 item that has first been set to defaults,
 * after which the edit flag is mapped from the source flag.
 */
using System;


using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using COP = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using NOP = DRADEVIO.bt.psa.v4.DataObjectV63.Device;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Address
{
    public class CProgramKey
    {
        /// <summary>
        /// プログラムボタン登録アイテム一括変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static NOP.Address.CProgramKeyCollection Convert(COP.CProgramKeyCollection sourceList)
        {
            NOP.Address.CProgramKeyCollection destList = new NOP.Address.CProgramKeyCollection();
            foreach (COP.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムボタン登録アイテム単体変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static NOP.Address.CProgramKey Convert(COP.CProgramKey source)
        {
            NOP.Address.CProgramKey dest = new NOP.Address.CProgramKey();
            // Defaults are set first so that properties the transfer does not set keep their
            // default values.
            dest.SetDefault(true); // デフォルト値の設定
            object destObject = dest;
            const CTransferByReflection.CopyMethod flag = CTransferByReflection.CopyMethod.FieldToProp;
            CTransferByReflection.Transfer(source, ref destObject, flag);
            // This is set after the transfer so the mapped flag replaces any value the transfer
            // wrote.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
