// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV74
// (108), with the same DataObject types.
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.Common
{
    /// <summary>
    /// Forwards to the DataConvertV74 class of the same name.
    /// </summary>
    public class CCommon
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(objEditFlag);
        }

        public static bool ChengeBoolean(string strParam)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Common.CCommon.ChengeBoolean(strParam);
        }
    }
}
