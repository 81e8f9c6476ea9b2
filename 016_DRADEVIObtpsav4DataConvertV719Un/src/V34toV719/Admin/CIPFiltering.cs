/*
 * Converts V3.4 IP-address filtering settings into the V7.19 object, filling a destination the
 * caller supplies or a new one. ConvertItem copies the enable flag of the admission part and the
 * rejection part. It turns each source address range into a new V7.19 range through ConvertList,
 * so the destination shares no range objects with the source.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Admin
{
    /// <summary>
    /// IPアドレスフィルタリング情報
    /// </summary>
    public class CIPFiltering
    {
        #region メソッド

        /// <summary>
        /// CIPFiltering変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>作成したCIPFilteringオブジェクト</returns>
        public static DataObjectV719.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV34.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV719.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // One counter serves both loops, and each loop sets it back to zero before use.
            int i = 0;

            // A null destination is replaced by a new object, and because dest is passed by ref
            // the caller's variable receives it too.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.AdminSetting.Network.CIPFiltering();
            }
           {
                DataObjectV719.Device.AdminSetting.Network.CIPFiltering withBlock = dest;

                //　アドミッションのコピー(内部にコレクションを持つので個別にコピー)
                {
                    // Admission and Rejection are written inside the objects dest already holds
                    // rather than replaced, so dest must carry both.
                    CAdmission withBlock1 = withBlock.Admission;
                    withBlock1.IsEnable = source.Admission.IsEnable;

                    // Ranges are added after whatever the destination list already holds, since
                    // the list is not cleared first; an empty source list leaves it as it was.
                    for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
                    {
                        withBlock1.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
                    }
                }

                // リジェクションのコピー（内部にコレクションを持つので個別にコピー）
                {
                    CRejection withBlock2 = withBlock.Rejection;
                    withBlock2.IsEnable = source.Rejection.IsEnable;

                    for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
                    {
                        withBlock2.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
                    }
                }
            }
            return dest;
        }

        /// <summary>
        /// CFilteringAddressRange変換処理。
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>作成したCFilteringAddressRangeオブジェクト</returns>
        public static CFilteringAddressRange ConvertList(DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call makes a new object, and only Index, StartAddress and EndAddress are
            // carried over.
            CFilteringAddressRange dest = new CFilteringAddressRange();

            dest.Index = source.Index;
            dest.StartAddress = source.StartAddress;
            dest.EndAddress = source.EndAddress;
    
            return dest;
        }

        #endregion
    }
}
