' Maps V61 image filing settings onto a V612 object, creating that object when the caller passes
' Nothing.
Imports V612Police = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.ImageFiling
Imports V61Police = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.ImageFiling

Namespace V61toV612.Admin
    ''' <summary>
    ''' imagefiling group mapping
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CImageFilingSetting
        ''' <summary>
        ''' Because dest is ByRef, a newly created object is also stored in the caller's variable,
        ''' while an existing dest is overwritten in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V61Police.CImageFilingSetting, ByRef dest As V612Police.CImageFilingSetting) As V612Police.CImageFilingSetting
            If dest Is Nothing Then
                dest = New V612Police.CImageFilingSetting
            End If

            ' In V61, MasterAndSut and Group sit inside ImageFilingGroup, while V612 holds them
            ' directly on the setting, so the nested object is flattened here. ImageFilingGroup
            ' must be non-Nothing on source.
            With dest
                .ImageFilingPermission = source.ImageFilingPermission
                .MasterAndSut = source.ImageFilingGroup.MasterAndSut
                .Group = source.ImageFilingGroup.Group

            End With

            Return dest
        End Function
    End Class
End Namespace
