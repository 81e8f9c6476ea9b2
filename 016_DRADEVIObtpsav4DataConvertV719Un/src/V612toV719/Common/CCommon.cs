// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Common
{
    using DataObjectV719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612;


	/// <summary>
	/// 機器設定情報の型定義クラス
	/// </summary>
	/// <remarks></remarks>
    public class CCommon
    {

#region 　■　変換処理　■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■

#region ユーザー認証設定-Track属性
        /// <summary>
        /// Maps an edit flag from the V612 object model to the same-named member of the V719 enum,
        /// case by case, so the result depends on member names rather than on the numbers behind
        /// the two enums. CAbbr.ConvertItem and CAbbr.Convert call it as the last step for each
        /// entry.
        /// </summary>
        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV612.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            // Seven members are listed here; any other value, such as an integer cast to the V612
            // enum, falls through the switch.
            switch (objEditFlag)
            {
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Fallback for unlisted values: the default of an enum is the value zero, whether or
            // not a V719 member has that number, and no error is raised.
            return default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
        }

#endregion

#endregion

    }

}
