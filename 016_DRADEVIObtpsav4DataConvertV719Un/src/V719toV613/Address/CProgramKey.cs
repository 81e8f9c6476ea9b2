// Written from the V79toV613 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Common;
using OldObject = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using NewObject = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address;
using ParaType = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV613.Address
{
    /// <summary>
    /// Converts program keys from the V719 format to the V613 format through a reflective field
    /// copy.
    /// </summary>
    public class CProgramKey
    {
        public static NewObject.CProgramKeyCollection Convert(CProgramKeyCollection sourceList)
        {
            NewObject.CProgramKeyCollection destList = new NewObject.CProgramKeyCollection();
            foreach (OldObject.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static NewObject.CProgramKey Convert(OldObject.CProgramKey source)
        {
            NewObject.CProgramKey dest = new NewObject.CProgramKey();
            // Defaults go in first so properties without a matching source field are still set;
            // the edit flag is mapped afterwards because its enum differs between the formats.
            dest.SetDefault(true);

            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
