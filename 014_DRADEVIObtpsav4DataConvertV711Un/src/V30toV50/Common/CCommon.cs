
/*
 * Holds shared helpers for converting V30 data into V50 data. GetEditFlag maps a V30 edit flag to
 * the V50 flag of the same name, and ChengeBoolean turns setting text into a bool.
 * CTrack.ConvertItem calls GetEditFlag for every track row it converts, so the converted rows
 * carry V50 flags.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.Common
{
    using Microsoft.VisualBasic;
    using System;

    /// <summary>
    /// Has no fields and only static methods, so calls share no state and can run in any order.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// The result depends only on the argument, so the same V30 flag always gives the same V50
        /// flag.
        /// </summary>
        public static DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            DataObjectV50.Device.Common.CEnumDefine.EEditFlag objNewEditFlag = default(DataObjectV50.Device.Common.CEnumDefine.EEditFlag);
            // A value not listed here leaves the result at the enum's default value of zero.
            switch (objEditFlag)
            {
                // Each listed case returns the V50 member with the same name straight away. The
                // mapping pairs flags by name, not by their numeric values, so a flag added to
                // either enum needs its own case here.
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
                    objNewEditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            }
            return objNewEditFlag;
        }
        /// <summary>
        /// Boolean置き換え
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static bool ChengeBoolean(string strParam)
        {
            // Nothing also compares equal to "" in Visual Basic, so a null string returns False as
            // well.
            if (strParam == "")
            {
                // Empty text returns false here because handing it to the conversion below would
                // throw a FormatException.
                return false;
            }
            else
            {
                // CBool accepts "True"/"False" in any case and numeric text, where "0" gives False
                // and any other number gives True. Any other text throws InvalidCastException.
                return System.Convert.ToBoolean(strParam);
            }
        }
    }
}
