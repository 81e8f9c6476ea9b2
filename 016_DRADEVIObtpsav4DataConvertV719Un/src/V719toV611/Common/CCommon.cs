// Written from the V79toV611 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV611.Common
{
    using DRADEVIO.bt.psa.v2;
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;
    using Plugin = DRADEVIO.bt.psa.v2.Plugin;
    using ClassV611 = DRADEVIO.bt.psa.v4.DataObjectV611;
    using ClassV611Conv = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV611;
    using ClassV719 = DRADEVIO.bt.psa.v4.DataObjectV719;
    using ClassV719Conv = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity;
    using SrcEditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag;

/// <summary>
/// Shared helpers for converting values between the V6.1.3 and V6.1.1 models.
/// </summary>
public class CCommon
{

#region Enum Convert
    /// <summary>編集フラグの変換</summary>
    /// <param name="objEditFlag">元オブジェクト</param>
    /// <returns>編集フラグ</returns>
    public static ClassV611.Device.Common.CEnumDefine.EEditFlag GetEditFlag(SrcEditFlag objEditFlag)
    {

        // Starts at the default value of the V6.1.1 enum, and that value is what the method
        // returns for any source flag not matched below.
        ClassV611.Device.Common.CEnumDefine.EEditFlag objReturn = default(ClassV611.Device.Common.CEnumDefine.EEditFlag);

        // Only Appended, Registered, Modified and Deleted are mapped, each to the member of the
        // same name. For example, Modified gives Modified, while any other flag leaves objReturn
        // at its default.
        switch (objEditFlag)
        {
            case SrcEditFlag.Appended:
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case SrcEditFlag.Registered:
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case SrcEditFlag.Modified:
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case SrcEditFlag.Deleted:
                objReturn = ClassV611.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
        }

        return objReturn;
    }
#endregion

#region Function Level
    /// <summary>機能別制限設定値変換 V6.1.3 -> V6.1.1 (for Printer)</summary>
    /// <param name="source">変換元</param>
    /// <returns>変換先</returns>
    public static string ConvertFunctionLimitV719toV611forPrint(string source, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        //Printer制約は共有レイアウトに値があるが[Off,T,F]しか設定できない、リストも[Off,T,F]のみ、その為[Off,T,F]以外は全カラーでの設定
        if ("Off".Equals(source))
        {
            // The comparison is exact and case-sensitive, so only the string Off is kept as it is.
            // A null source or a lowercase off goes to the option-based branch.
            return "Off";
        }
        else
        {
            //Printerで[false,true]で出力する機種
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                // With the option set, every value other than Off becomes All, so even a source of
                // BlackOnly comes out as All.
                return "All";
            }
            else
            {
                // Without the option, every value other than Off becomes BlackOnly. oAppOption is
                // read only when source is not Off, so a null option fails only on that path.
                return "BlackOnly";
            }
        }
    }

#endregion
}
}
