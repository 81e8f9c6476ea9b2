namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common
{
	public class CCommon
	{
		/// <summary>
		/// EditFlagの状態コードを取得する。
		/// </summary>
		/// <param name="objEditFlag">編集結果フラグ</param>
		/// <returns>状態コード</returns>
		/// <remarks></remarks>
		public static DataObjectV421.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
		{
			// Maps each V711 edit flag to the V421 member of the same name. A value not listed in
			// the cases leaves eReturn unassigned, so the enum's zero value is returned rather
			// than an error.
			DataObjectV421.Device.Common.CEnumDefine.EEditFlag eReturn = default(DataObjectV421.Device.Common.CEnumDefine.EEditFlag);

			switch (objEditFlag)
			{
				case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered;
				    break;
				case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended;
				    break;
				case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified;
				    break;
				case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted;
				    break;
			}

			return eReturn;
		}
	}

}
