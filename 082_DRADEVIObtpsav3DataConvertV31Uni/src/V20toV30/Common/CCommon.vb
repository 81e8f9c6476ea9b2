' Maps the V2.0 edit-flag enumeration of the common device data onto its V3.0 counterpart through
' one shared function; the class has no fields, so calls share no state.
Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V20toV30.Common
''' <summary>
''' Convert V20 common item to V30
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As V2020.Device.Common.CEnumDefine.EEditFlag) As V3030.Device.Common.CEnumDefine.EEditFlag

    End Function
End Class
End Namespace
