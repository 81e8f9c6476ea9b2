// Written from the V63toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Common
{
public class CCommon
{
	/// <summary>
	/// クラス定義名：CCommon
	/// 機能：編集フラグ取得
	/// 備考：なし
	/// </summary>
	/// <param name="objEditFlag">引数1:String:Xmlから取得した編集フラグ</param>
	/// <returns>CEnumDefine.EEditFlag:enumに設定する編集フラグ</returns>
	public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV63.Device.Common.CEnumDefine.EEditFlag objEditFlag)
	{

		//メソッド内定数領域*************************************************************************
		//処理なし

		//メソッド内変数領域*************************************************************************
		//編集フラグ
		DataObjectV719.Device.Common.CEnumDefine.EEditFlag enumEditFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);

		//Select分でEditFlagを判断し、EnumEditFlagをセットする
		switch (objEditFlag)
		{
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
		        break;
		    case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
		        return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
		    break;
		}

		// A flag with no matching case returns the zero value of the V719 enum, so every new flag
		// needs its own case.
		return enumEditFlag;
	}

}
}
