' Holds m_Req, the shared OpenAPI request object. The other parts of this partial class send every
' XML request through it with Request and read the device's response string from it.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.SdkLibV64s
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data.Rom4OpenApi
Imports DRADEVIO.bt.psa.v4.Data.OpenApi
Imports DRADEVIO.bt.psa.v4.Data.CardAuthentication


Namespace SdkLibV64s.ComSequence
Partial Public MustInherit Class CSdkSequence

    <System.CLSCompliant(False)>
    Protected m_Req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest


#Region "①．デバイス情報設定"








#End Region


End Class
End Namespace
