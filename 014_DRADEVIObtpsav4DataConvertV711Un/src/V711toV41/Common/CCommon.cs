
/*
 * Translates a V711 edit flag into the V41 edit flag enum, matching Appended, Deleted, Registered
 * and Modified by name.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Common
{
    using EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag;
    using EEditFlag41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag;

    public class CCommon
    {

        public static EEditFlag41 GetEditFlag(EEditFlag objEditFlag)
        {

            // Any V711 flag outside the four cases falls through the switch and is returned as
            // default(EEditFlag41), the enum's zero value, with no error raised.
            EEditFlag41 objEditFlag41 = default(EEditFlag41);
            switch (objEditFlag)
            {
                case EEditFlag.Appended:
                    objEditFlag41 = EEditFlag41.Appended;
                    break;
                case EEditFlag.Deleted:
                    objEditFlag41 = EEditFlag41.Deleted;
                    break;
                case EEditFlag.Registered:
                    objEditFlag41 = EEditFlag41.Registered;
                    break;
                case EEditFlag.Modified:
                    objEditFlag41 = EEditFlag41.Modified;
                    break;
            }

            return objEditFlag41;
        }

    }
}
