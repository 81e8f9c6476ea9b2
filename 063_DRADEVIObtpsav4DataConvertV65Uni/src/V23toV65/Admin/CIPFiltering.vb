' Converts IP filtering settings and filtering address ranges from V23 to V65 by going through
' V30. The V23toV30 converter runs first, and its V30 output is passed to the matching V30toV65
' converter, whose result is returned.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace V23toV65.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' objIPFiltering23 holds the V30 form; dest is passed only to the V65 step, and the first step
    ''' gets Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering) As psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering
        Dim objIPFiltering23 As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim objIPFiltering30 As v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering
        Dim objIPFiltering65v30 As V30toV65.Admin.CIPFiltering

        objIPFiltering23 = objIPFiltering30.ConvertItem(source, Nothing)
        Return objIPFiltering65v30.ConvertItem(objIPFiltering23, dest)

    End Function

    ''' <summary>
    ''' The unqualified return type CFilteringAddressRange is the V65 Network.Parameter class
    ''' brought in by the Imports. No destination is accepted; the range is converted to V30 and
    ''' then to a new V65 result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        Dim objConvertIP30 As v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering
        Dim objConvertIP65 As V30toV65.Admin.CIPFiltering
        Dim destList30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = objConvertIP30.ConvertList(source)

        Return objConvertIP65.ConvertList(destList30)

    End Function

End Class

End Namespace
