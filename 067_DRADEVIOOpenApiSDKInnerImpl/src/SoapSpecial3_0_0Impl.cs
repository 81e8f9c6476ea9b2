/*
 * Adds two protected fields to this part of SoapSpecial: a string and a Command array.
 */
using DRADEVIO.OpenApiSDK.Inner.Base;

namespace DRADEVIO.OpenApiSDK.Inner.Impl
{
    public partial class SoapSpecial : SdkSoapBase
    {
        protected string m_ConnectedVersion;
        /// <summary>
        /// Has no initializer, so it is null until something assigns it.
        /// </summary>
        protected Command[] GetCommandTbl;
    }
}
