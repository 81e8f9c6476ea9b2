/*
 * Converts V79 abbreviated-address entries into V30 ones in two ways. CreateCollection,
 * MoveCollection and ConvertItem send the data through the V79-to-V31 converter and pass its
 * output to the V31-to-V30 converter, so their results depend on both stages. The two Convert
 * overloads go straight from V79 to V30: each item gets V30 defaults, a reflection copy of the
 * source values and a remapped edit flag.
 */
using System;
using ETypeDef30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Address
{
    public class CAbbr
    {
        #region Methods

        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection CreateCollection( DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address.CAbbr.CreateCollection(sourceList));
        }

        public static int MoveCollection( DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // The start index and the returned count are handled by the V31-to-V30 MoveCollection;
            // this method only supplies the intermediate V31 collection.
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }


        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr dest)
        {
            // Starts as null, so the first stage, which takes it by ref, gets no existing V31
            // object; only its return value goes to the second stage.
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr _Work = null;
            return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address.CAbbr.ConvertItem(source, ref _Work), ref dest);
        }


        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // A new list is built on each call, so an empty source gives an empty list.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr();
            // Defaults are applied first, so any property that the reflection copy does not write
            // keeps its V30 default.
            dest.SetDefault(true);

            // Transfer takes an object-typed ref, so the item is passed through this variable; the
            // method returns dest itself.
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the reflection copy, so the flag always comes from CCommon.GetEditFlag,
            // whatever value the copy left.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion
    }
}
