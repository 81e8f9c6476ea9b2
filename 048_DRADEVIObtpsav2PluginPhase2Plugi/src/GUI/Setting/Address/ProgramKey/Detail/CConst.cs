/*
 * Holds constants for the program key detail screens as a nested enum whose members take implicit
 * values in declaration order, so inserting, removing or reordering a member changes the numbers
 * of every member after it.
 */
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.GUI.Setting.Address.ProgramKey.Detail
{
    /// <summary>
    /// The class only groups constants and holds no state or behavior.
    /// </summary>
    public class CConst
    {
        //**********************************************************
        //定数定義
        //**********************************************************

        //使用可能機能
        public enum TypeProgramKey
        {
            /// <summary>
            /// Being first, this member is 0, the default of the enum type, so an enum field never
            /// assigned reads as no data.
            /// </summary>
            noData,                 //データ無し

            /// <summary>
            /// The image reading items run from 1 here to 22 at ctlStamp.
            /// </summary>
            ctlResolution,          //ctlResolution.解像度
            ctlFileFormat,          //ctlFileFormat.スキャンフォーマット
            ctlDuplexMode,          //ctlDuplexMode.片面/両面
            ctlOriginalImage,       //ctlOriginalImage.原稿画質
            ctlAutoColor,           //ctlAutoColor.自動カラー原稿境界レベル
            ctlDensity,             //ctlDensity.濃度
            ctlBackDensity,         //ctlBackDensity.地肌調整
            ctlBrightness,          //ctlBrightness.明るさ
            ctlSize,                //ctlSize.原稿サイズ
            ctlOrientation,         //ctlOrientation.原稿方向
            ctlFillImage,           //ctlFillImage.原稿画像の自動回転
            ctlBindDirection,       //ctlBindDirection.原稿綴じ方向
            ctlSpecial,             //ctlSpecial.特殊原稿
            ctlThick,               //ctlThick.厚紙原稿
            ctlBookCopy,            //ctlBookCopy.ブックコピー
            ctlPageCopy,            //ctlPageCopy.ページ集約
            ctlZoom,                //ctlZoom.ズーム
            ctlDividedReading,      //ctlDividedReading.分割読み込み
            ctlNegPosReverse,       //ctlNegPosReverse.ネガポジ反転
            ctlNoImageAreaErase,    //ctlNoImageAreaErase.用紙外消去
            ctlErase,               //ctlErase.周囲消去
            ctlStamp,               //ctlStamp.スタンプ／書込み

            /// <summary>
            /// The sending items continue from 23 here to 31 at ctlTime, directly after ctlStamp's
            /// 22.
            /// </summary>
            ctlEmail,               //ctlEmail.eメール送信設定
            ctlFileName,            //ctlFileName.ファイル名
            ctlEmailTitle,          //ctlEmailTitle.eメールタイトル
            ctlEmailContent,        //ctlEmailContent.eメール本文
            ctlQuickSend,           //ctlQuickSend.クイック送信設定
            ctlPollingSend,         //ctlPollingSend.親展Box送信設定
            ctlFCode,               //ctlFCode.Fコード設定
            ctlPassWordSend,        //ctlPassWordSend.パスワード送信設定
            /// <summary>
            /// Last member, so its value 31 is the highest defined.
            /// </summary>
            ctlTime,                //ctlTime.時刻指定送信設定

        }

    }
}
