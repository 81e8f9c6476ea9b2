/*
 * Keeps 20 per-function permission switches as text for XML serialization, covering print, scan,
 * send, copy, fax, box, USB, manual address input, colour job limit, mobile print, web browser,
 * authentication device and file transfer, plus five fields with a "2" suffix. CServerSetting
 * holds one instance, copies it with Copy and compares it with Equals. Each method handles all 20
 * fields.
 */
using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 機能制限.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CFunctionLimit
    {
        /// <summary>
        /// Every switch starts as an empty string and is only stored and compared here, never
        /// interpreted. Any meaning of its text belongs to the code that reads it.
        /// </summary>
        public string EnablePrint = "";
        public string EnableScan = "";
        public string EnablePrintSend = "";
        public string EnableCopy = "";
        public string EnableFaxSend = "";
        public string EnableBox = "";
        public string EnableScanToUsb = "";
        public string EnableAddressManualInput = "";
        public string EnablePrintColorJobLimit = "";
        public string EnableMobilePrint = "";
        public string EnableWebBrowser = "";
        public string EnableAuthDevice = "";
        public string EnableUsbRead = "";
        public string EnableFileUpload = "";
        public string EnableFileDownload = "";
        /// <summary>
        /// These five are independent fields with their own values. Copy and Equals treat them
        /// exactly like the others.
        /// </summary>
        public string EnablePrint2 = "";
        public string EnablePrintSend2 = "";
        public string EnableScan2 = "";
        public string EnableCopy2 = "";
        public string EnableFaxSend2 = "";

        /// <summary>
        /// Assigning the strings is enough, because they are immutable. A field added to the class
        /// needs a line here, or a copy silently resets it to "".
        /// </summary>
        public CFunctionLimit Copy()
        {
            CFunctionLimit objNew = new CFunctionLimit();
            objNew.EnablePrint = EnablePrint;
            objNew.EnableScan = EnableScan;
            objNew.EnablePrintSend = EnablePrintSend;
            objNew.EnableCopy = EnableCopy;
            objNew.EnableFaxSend = EnableFaxSend;
            objNew.EnableBox = EnableBox;
            objNew.EnableScanToUsb = EnableScanToUsb;
            objNew.EnableAddressManualInput = EnableAddressManualInput;
            objNew.EnablePrintColorJobLimit = EnablePrintColorJobLimit;
            objNew.EnableMobilePrint = EnableMobilePrint;
            objNew.EnableWebBrowser = EnableWebBrowser;
            objNew.EnableAuthDevice = EnableAuthDevice;
            objNew.EnableUsbRead = EnableUsbRead;
            objNew.EnableFileUpload = EnableFileUpload;
            objNew.EnableFileDownload = EnableFileDownload;
            objNew.EnablePrint2 = EnablePrint2;
            objNew.EnablePrintSend2 = EnablePrintSend2;
            objNew.EnableScan2 = EnableScan2;
            objNew.EnableCopy2 = EnableCopy2;
            objNew.EnableFaxSend2 = EnableFaxSend2;
            return objNew;
        }

        /// <summary>
        /// The fields are compared ordinally and case-sensitively, in declaration order, until the
        /// first mismatch. objInfo must be non-null. Through CServerSetting.Equals, any difference
        /// here also makes two authentication modes unequal.
        /// </summary>
        public bool Equals(CFunctionLimit objInfo)
        {
            if (!string.Equals(EnablePrint, objInfo.EnablePrint)) return false;
            if (!string.Equals(EnableScan, objInfo.EnableScan)) return false;
            if (!string.Equals(EnablePrintSend, objInfo.EnablePrintSend)) return false;
            if (!string.Equals(EnableCopy, objInfo.EnableCopy)) return false;
            if (!string.Equals(EnableFaxSend, objInfo.EnableFaxSend)) return false;
            if (!string.Equals(EnableBox, objInfo.EnableBox)) return false;
            if (!string.Equals(EnableScanToUsb, objInfo.EnableScanToUsb)) return false;
            if (!string.Equals(EnableAddressManualInput, objInfo.EnableAddressManualInput)) return false;
            if (!string.Equals(EnablePrintColorJobLimit, objInfo.EnablePrintColorJobLimit)) return false;
            if (!string.Equals(EnableMobilePrint, objInfo.EnableMobilePrint)) return false;
            if (!string.Equals(EnableWebBrowser, objInfo.EnableWebBrowser)) return false;
            if (!string.Equals(EnableAuthDevice, objInfo.EnableAuthDevice)) return false;
            if (!string.Equals(EnableUsbRead, objInfo.EnableUsbRead)) return false;
            if (!string.Equals(EnableFileUpload, objInfo.EnableFileUpload)) return false;
            if (!string.Equals(EnableFileDownload, objInfo.EnableFileDownload)) return false;
            if (!string.Equals(EnablePrint2, objInfo.EnablePrint2)) return false;
            if (!string.Equals(EnablePrintSend2, objInfo.EnablePrintSend2)) return false;
            if (!string.Equals(EnableScan2, objInfo.EnableScan2)) return false;
            if (!string.Equals(EnableCopy2, objInfo.EnableCopy2)) return false;
            if (!string.Equals(EnableFaxSend2, objInfo.EnableFaxSend2)) return false;
            return true;
        }
    }
}
