/*
 * Exposes V40 to V32 address-entry conversion under this namespace. Each public method forwards
 * its arguments unchanged to the same-named method of the address converter in the DataConvertV40
 * library and returns its result as is, so all conversion rules live there. Two private helpers
 * make their own checks: IsEnableSendMode turns an entry's send mode into a yes/no answer, and
 * ChengeBoolean turns a text flag into a boolean.
 */
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;
using System;
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// 送信変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 送信先－送信先
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList">送信変換元</param>
        /// <returns>送信変換先コレクション</returns>
        public static v3.DataObjectV32.Device.Address.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
        {
            // The whole collection conversion happens in the DataConvertV40 converter, and its new
            // collection is returned directly.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// 送信先－送信先
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">送信変換元</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <param name="destList">送信変換先コレクション</param>
        /// <returns>送信変換アイテム数</returns>
        public static int MoveCollection(CAbbrCollection sourceList, ref v3.DataObjectV32.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // destList goes through by ref, so any collection the callee assigns is seen by the
            // caller; the returned count comes from the callee.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// チェック処理拡張メソッド
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV40.Device.Address.CAbbr source)
        {
            // The send mode comes from the entry itself, so source must be non-null.
            CEnumDefine.SendModeType enSendMode = source.WhatIsMySendMode();
            switch (enSendMode)
            {
                case CEnumDefine.SendModeType.NotRegistered:           //smtp(P640)送信
                    return false;
                // Every send mode other than the not-registered one counts as enabled.
                default:
                    return true;
            }
        }

        /// <summary>
        /// 送信先アイテム送信変換
        /// </summary>
        /// <param name="source">送信変換前のアイテム</param>
        /// <param name="dest">送信変換後のアイテム</param>
        /// <returns>送信変換後のアイテム</returns>
        public static v3.DataObjectV32.Device.Address.CAbbr ConvertItem(DataObjectV40.Device.Address.CAbbr source, ref v3.DataObjectV32.Device.Address.CAbbr dest)
        {
            // dest goes through by ref, so a destination created by the callee reaches the caller.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// 送信先アイテムの「送信変更」要素要素の変換
        /// </summary>
        /// <param name="strParam">変換前の文字列</param>
        /// <returns>真偽値</returns>
        /// <remarks></remarks>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is read as false before parsing; without this check
            // Convert.ToBoolean would throw a FormatException on it.
            if (strParam == "")
            {
                return false;
            }

            // Only "true" or "false", in any case and with surrounding spaces, parse; other text
            // throws FormatException, while a null string gives false.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 送信先－送信先
        /// Convert
        /// </summary>
        /// <param name="sourceList">送信変換元</param>
        /// <returns>送信変換先コレクション</returns>
        /// <remarks></remarks>
        public static v3.DataObjectV32.Device.Address.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            // The collection form of Convert, forwarded with its argument and result unchanged.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList);
        }

        /// <summary>
        /// 送信先アイテム送信変換
        /// </summary>
        /// <param name="source">送信変換前のアイテム</param>
        /// <returns>送信変換後のアイテム</returns>
        /// <remarks></remarks>
        public static v3.DataObjectV32.Device.Address.CAbbr Convert(DataObjectV40.Device.Address.CAbbr source)
        {
            // The single-item form of Convert, forwarded with its argument and result unchanged.
            return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source);
        }
    }
}
