/*
 * Converts V611 one-touch key entries to V711. Every entry is converted in order. Each one starts
 * from SetDefault(true), is filled by CTransferByReflection in PropToField mode, then gets
 * EditFlag from CCommon.GetEditFlag.
 */
using System;
using System.Text;
using PC = DRADEVIO.bt.psa.v4.DataObjectV611;
using P11 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Address
{
	/// <summary>ワンタッチキークラス</summary>
	public class CProgramKey
	{
		/// <summary>ワンタッチキークラスコレクション変換</summary>
		/// <param name="sourceList">変換元リスト</param>
		/// <returns></returns>
        public static P11.Device.Address.CProgramKeyCollection Convert(PC.Device.Address.CProgramKeyCollection sourceList)
		{
            P11.Device.Address.CProgramKeyCollection backupCollection = new P11.Device.Address.CProgramKeyCollection();
		
			foreach (PC.Device.Address.CProgramKey source in sourceList)
			{
				// No entry is skipped, so the result matches sourceList in count and order.
				backupCollection.Add(CProgramKey.Convert(source));
			}
			
            return backupCollection;
		}

		/// <summary>ワンタッチキークラス変換</summary>
		/// <param name="source">変換元リスト</param>
		/// <returns></returns>
        public static P11.Device.Address.CProgramKey Convert(PC.Device.Address.CProgramKey source)
		{
            P11.Device.Address.CProgramKey backup = new P11.Device.Address.CProgramKey();

            backup.SetDefault(true);			        // 初期値で初期化
						 
			// オブジェクトの値を相手にコピーする(ディープコピー)
			object obj = (object)backup;
			DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection.Transfer(source, ref obj , DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);
			
            // Assigned after the transfer, so the final EditFlag is the GetEditFlag mapping rather
            // than anything the transfer wrote.
            backup.EditFlag = V611toV711.Common.CCommon.GetEditFlag(source.EditFlag);
			
            return backup;
		}
	}
}
