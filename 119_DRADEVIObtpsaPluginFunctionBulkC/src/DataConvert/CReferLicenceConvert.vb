' Converts a v30 reference-licence setting into its V30B form by building a new setting with a
' fresh group list and copying each group through the per-group overload, so the result shares no
' group objects with the source.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent

Namespace DataConvert
Public Class CReferLicenceConvert 

    Public Shared Function v30ToV30B(ByVal v30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CReferLicenceSetting) As CReferLicenceSetting
        Dim result As CReferLicenceSetting
        result = New CReferLicenceSetting()
        result.ReferLicenceGroupList = New CReferLicenceGroupList()
        ' A Nothing setting or a Nothing group list yields an empty list rather than Nothing, so
        ' callers can always enumerate the result.
        If Not v30List Is Nothing Then
            If Not v30List.ReferLicenceGroupList Is Nothing Then
                For Each referLicence As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In v30List.ReferLicenceGroupList
                    result.ReferLicenceGroupList.Add(v30ToV30B(referLicence))
                Next
            End If
        End If
        Return result
    End Function

    Public Shared Function v30ToV30B(ByVal v30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As CReferLicenceGroup
        Dim result As CReferLicenceGroup
        result = New CReferLicenceGroup()
        ' v30Data must not be Nothing, because its three fields are read with no check.
        result.ReferGroupName = v30Data.ReferGroupName
        result.ReferGroupNo = v30Data.ReferGroupNo
        result.ReferPossibleLevel = v30Data.ReferPossibleLevel
        Return result
    End Function


End Class
End Namespace
