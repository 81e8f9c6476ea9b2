/*
 * Maps a version-2 edit flag to the V716 edit flag, and every input yields Modified.
 */
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine;
using V85 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V20toV716.Common
{
  public class CCommon
  {
    public static V85.EEditFlag GetEditFlag(
      V2.EEditFlag objEditFlag)
    {
      return V85.EEditFlag.Modified;
    }
  }
}
