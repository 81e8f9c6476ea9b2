namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.Setting.Address.ProgramKey.Detail
{
    /// <summary>
    /// Holds the constants shared by the program key detail screens of the address settings.
    /// </summary>
    public class CConst
    {
        /// <summary>
        /// Each kind of preset setting a program key can hold, from resolution and file format
        /// through the e-mail and fax send options. Every member has an explicit number, so adding
        /// or reordering members leaves existing numbers unchanged; keep each number once assigned.
        /// noData is 0, which is also the value of an unassigned field of this type, so an
        /// uninitialised key reads as having no setting. The others run without gaps from 1 to 30.
        /// Casting an int outside 0 to 30 still succeeds but matches no member, so check such
        /// values with Enum.IsDefined before use.
        /// </summary>
        public enum TypeProgramKey : int
        {
            /// <summary>
            /// none 
            /// </summary>
            noData = 0,
            /// <summary>
            /// Resolution 
            /// </summary>
            ctlResolution = 1,
            /// <summary>
            /// File Format
            /// </summary>
            ctlFileFormat = 2,
            /// <summary>
            /// Duplex Mode
            /// </summary>            
            ctlDuplexMode = 3,
            /// <summary>
            /// Original Image
            /// </summary>
            ctlOriginalImage = 4,
            /// <summary>
            /// Auto Color
            /// </summary>
            ctlAutoColor = 5,
            /// <summary>
            /// Density
            /// </summary>
            ctlDensity = 6,
            /// <summary>
            /// BackDensity
            /// </summary>
            ctlBackDensity = 7,
            /// <summary>
            /// Brightness
            /// </summary>
            ctlBrightness = 8,
            /// <summary>
            /// Size
            /// </summary>
            ctlSize = 9,
            /// <summary>
            /// Orientation
            /// </summary>
            ctlOrientation = 10,
            /// <summary>
            /// FillImage
            /// </summary>
            ctlFillImage = 11,
            /// <summary>
            /// BindDirection
            /// </summary>
            ctlBindDirection = 12,
            /// <summary>
            /// Special Original
            /// </summary>
            ctlSpecial = 13,
            /// <summary>
            /// book copy
            /// </summary>
            ctlBookCopy = 14,
            /// <summary>
            /// Page copy
            /// </summary>
            ctlPageCopy = 15,
            /// <summary>
            /// zoom
            /// </summary>
            ctlZoom = 16,
            /// <summary>
            /// DivideOriginalScan
            /// </summary>
            ctlDividedReading = 17,
            /// <summary>
            /// Negaposituve Reverse
            /// </summary>
            ctlNegPosReverse = 18,
            /// <summary>
            /// No image area erase
            /// </summary>
            ctlNoImageAreaErase = 19,
            /// <summary>
            /// Erase
            /// </summary>
            ctlErase = 20,
            /// <summary>
            /// Stamp
            /// </summary>
            ctlStamp = 21,
            /// <summary>
            /// Email
            /// </summary>
            ctlEmail = 22,
            /// <summary>
            /// FileName
            /// </summary>
            ctlFileName = 23,
            /// <summary>
            /// Email Title
            /// </summary> 
            ctlEmailTitle = 24,
            /// <summary>
            /// Email Content
            /// </summary>
            ctlEmailContent = 25,
            /// <summary>
            /// QuickSend
            /// </summary>
            ctlQuickSend = 26,
            /// <summary>
            /// PollingSend
            /// </summary>
            ctlPollingSend = 27,
            /// <summary>
            /// Fcode
            /// </summary>
            ctlFCode = 28,
            /// <summary>
            /// PassWordSend
            /// </summary>
            ctlPassWordSend = 29,
            /// <summary>
            /// Time
            /// </summary>
            ctlTime = 30,
        }
    }
}
