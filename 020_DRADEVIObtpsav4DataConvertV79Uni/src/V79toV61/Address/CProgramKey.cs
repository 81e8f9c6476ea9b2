/*
 * Converts 7.9 program-key entries into 6.1 ones, one at a time or as a whole list. Each item is a
 * defaulted 6.1 object filled by CTransferByReflection in FieldToProp mode, after which the edit
 * flag is overwritten with the value mapped by CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.Address
{
    public class CProgramKey
    {
        #region CProgramKey Member

        /// <summary>
        /// 7.9 => 6.1 Convert a list of CProgramKey
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV61.Device.Address.CProgramKeyCollection Convert(
            CProgramKeyCollection sourceList)
        {
            DataObjectV61.Device.Address.CProgramKeyCollection destList =
                new DataObjectV61.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(CProgramKey.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 7.9 => 6.1 Convert a single CProgramKey
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV61.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            DataObjectV61.Device.Address.CProgramKey dest = new DataObjectV61.Device.Address.CProgramKey();
            dest.SetDefault(true);

            {
                // The ref object parameter of Transfer needs a variable of type object, hence the
                // local copy of the reference.
                object OpCast = dest;
                CTransferByReflection.Transfer(source, ref OpCast,
                    CTransferByReflection.CopyMethod.FieldToProp);
            }

            // Set after the reflection copy, so the mapped flag wins over whatever the transfer
            // copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion CProgramKey Member
    }
}
