// Written from the V71toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727.Address
{
    /// <summary>
    /// vOR[hÆÌÀ½
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// {lÅÏ Ò
		/// </summary>
        ///<remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="sourceList">WÌÝè¬</param>
        /// <returns>ÏÜèÁ½CAbbrÌÝè¬</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection Convert(DataObjectV71.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV727.Device.Address.CProgramKeyCollection s_DestList = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKeyCollection();
			foreach (DataObjectV71.Device.Address.CProgramKey s in sourceList)
			{
				s_DestList.Add(Convert(s));
			}
			return s_DestList;
		}

		/// <summary>
		/// R[h {
		/// </summary>
        /// <remarks>
		/// 2007/07/07
		///</remarks>
		/// <param name="source">OR[hÌÝè</param>
        /// <returns>ÏÜèÁ½OR[hÌÝè</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey Convert(DataObjectV71.Device.Address.CProgramKey source)
		{
			// Defaults are set first, so fields with no matching source property keep their
			// defaults after the reflection copy.
			DataObjectV727.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.CProgramKey();
			//vpeB
			dest.SetDefault(true);

            //R[h·
            // lCÍàÊ¡æÜÁ½ãÅÏ··éIBBB
            // ¿ÈÝÉç½çbV401brg©ç^OXge|È··µè
			object OtoN = dest;

			// vpeBwÌÏ¡
			CTransferByReflection.Transfer(source, ref OtoN, CTransferByReflection.CopyMethod.PropToField);

            //ÒW]­²¯C
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727.Common.CCommon.GetEditFlag(source.EditFlag);
	
			return dest;
		}
    }
}
