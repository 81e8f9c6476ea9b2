// Written from the V611toV79 copy of this class in DataConvertV79 (020), read as V7.19.
#region Imports


#endregion

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Common
{
    using v611Object = DRADEVIO.bt.psa.v4.DataObjectV611;
    using v79Object = DRADEVIO.bt.psa.v4.DataObjectV719;
    using v79Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;


    public class CCommon
    {

        /// <summary>
        /// GetEditFlag
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static v79Object.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v611Object.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Holds the enum's zero value, which is returned only when the incoming flag matches
            // none of the seven cases below; which named member, if any, has the value zero is not
            // shown here.
            v79Common.CEnumDefine.EEditFlag EditFlagOut = default(v79Common.CEnumDefine.EEditFlag);

            // Maps member by member through the switch rather than casting the number, so the
            // V6.11 and V7.19 enums stay correctly paired even if their underlying values differ;
            // V6.11 Deleted yields V7.19 Deleted whatever integer each uses.
            switch (((v611Object.Device.Common.CEnumDefine.EEditFlag)(objEditFlag)))
            {
                case v611Object.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return v79Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return v79Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return v79Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return v79Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return v79Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return v79Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case v611Object.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return v79Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only for a value outside the seven named cases, such as an integer cast into
            // the enum, and callers then get the zero value instead of an exception.
            return EditFlagOut;
        }



    }

}
