using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// プリントイージー認証設定. The switch of V69's class; its server settings are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CPrintEasyAuthentication
    {
        public string Enable = "";

        public CPrintEasyAuthentication Copy()
        {
            CPrintEasyAuthentication objNew = new CPrintEasyAuthentication();
            objNew.Enable = Enable;
            return objNew;
        }

        public bool Equals(CPrintEasyAuthentication objInfo)
        {
            if (!string.Equals(Enable, objInfo.Enable)) return false;
            return true;
        }
    }
}
