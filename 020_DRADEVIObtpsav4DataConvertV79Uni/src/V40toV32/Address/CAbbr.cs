/*
 * Exposes V40-to-V32 address abbreviation conversion in this namespace. Every public call is
 * forwarded to the same-named method of CAbbr in the DataConvertV40 V40toV32.Address namespace,
 * with arguments, ref parameters and results passed through unchanged. The only local logic is in
 * the two private helpers, which test a send mode and parse a boolean string.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Address
{
    using System;

    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
    using V40Conv = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;

    public class CAbbr
    {
        public static V32.Address.CAbbrCollection CreateCollection(V40.Address.CAbbrCollection sourceList)
        {
            return V40Conv.Address.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// The int result and the use of intStartIndex come unchanged from the forwarded method.
        /// destList is passed by ref, so that method may replace the caller's collection.
        /// </summary>
        public static int MoveCollection(V40.Address.CAbbrCollection sourceList, ref V32.Address.CAbbrCollection destList, int intStartIndex)
        {
            return V40Conv.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// アドレス宛先の送信モードが送信可能なもののみ出力する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(V40.Address.CAbbr source)
        {
            // Only SendModeType.NotRegistered yields false. Any other value returned by
            // WhatIsMySendMode, including one that matches no named member, yields true.
            switch (source.WhatIsMySendMode())
            {
                case V40.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        public static V32.Address.CAbbr ConvertItem(V40.Address.CAbbr source, ref V32.Address.CAbbr dest)
        {
            return V40Conv.Address.CAbbr.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// Boolean型に変換するメソッドです。
        /// strParamがnullまたは空文字列の場合はfalse
        /// 値有りの場合はBooleanに変換
        /// </summary>
        /// <param name="strParam">対象文字列</param>
        /// <returns>変換後の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is caught here. Null reaches Convert.ToBoolean, which
            // returns false for it. Text other than "true" or "false" (ignoring case and
            // surrounding spaces) throws FormatException.
            if ("" == strParam)
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        public static V32.Address.CAbbrCollection Convert(V40.Address.CAbbrCollection sourceList)
        {
            return V40Conv.Address.CAbbr.Convert(sourceList);
        }

        public static V32.Address.CAbbr Convert(V40.Address.CAbbr source)
        {
            return V40Conv.Address.CAbbr.Convert(source);
        }
    }
}
