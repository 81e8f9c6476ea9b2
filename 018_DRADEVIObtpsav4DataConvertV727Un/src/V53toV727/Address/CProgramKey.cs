/*
 * Converts V53 program keys into V727 program keys, one output entry per source entry in source
 * order. Each key starts as a defaulted V727 object. Matching data is then copied across by
 * reflection, and the edit flag is finally mapped separately through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V53toV727.Address
{
    #region CProgramKey
    /// <summary>
    /// CProgramKeyのコンバートクラス
    /// </summary>
	public class CProgramKey
	{
        public static DataObjectV727.Device.Address.CProgramKeyCollection Convert(
            DataObjectV53.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV727.Device.Address.CProgramKeyCollection destList =
                new DataObjectV727.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV53.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DataObjectV727.Device.Address.CProgramKey Convert(
            DataObjectV53.Device.Address.CProgramKey source)
        {
            DataObjectV727.Device.Address.CProgramKey dest = new DataObjectV727.Device.Address.CProgramKey();
            // Defaults are set before the transfer, so fields that reflection does not fill keep
            // their defaults.
            dest.SetDefault(true);
            // The result comes from dest, so only changes that Transfer makes to the object itself
            // appear in what is returned.
            object _dest = dest;
            CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.PropToField);
            // Assigned after the transfer, so the mapped flag replaces any EditFlag value that
            // reflection copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
	}
    #endregion
}
