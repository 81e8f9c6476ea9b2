' Converts user-authentication settings from V20 to V55 by running each object through the
' V20-to-V23, V23-to-V30 and V30-to-V55 converters in that order. One method handles the whole
' authentication setting and passes a monochrome flag to the last step only. The other handles an
' Active Directory domain-info parameter. Intermediate objects are locals that start as Nothing,
' the class has no fields, and nothing is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth


Namespace V20toV55.UserAuth
    ''' <summary>
    ''' Both Shared functions call the same-named functions of the CAuthSetting converter at each
    ''' version.
    ''' </summary>
    Public Class CAuthSetting

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting

            ' Holds the V30 authentication setting, which is the only intermediate object given to
            ' the V55 step.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' Starts as Nothing and is passed as the V20-to-V23 destination. The assignment on the
            ' next step keeps the converter's return value either way.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' First hop, V20 to V23. No null check is made on source here, so a Nothing source is
            ' handled, or not, by this converter.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not read after that call.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' Second hop, V23 to V30.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(backVersionObj, currentVersionObj2)
            ' IsMonochrome is used only here. The V23 and V30 steps take no such flag, so any
            ' setting that depends on it is decided in the V30-to-V55 step. The caller's ByRef
            ' dest is forwarded and the returned object is passed back as the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CAuthSetting.ConvertItem(currentVersionObj3, dest, IsMonochrome)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' The parameters and every local here are single CActiveDirectoryDomainInfo objects at
            ' each version, so each hop converts one object rather than a collection.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Nothing destination for the V20-to-V23 hop. Only the return value is kept.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' First hop for the domain info, calling the V20toV23 converter's ConvertList with one
            ' object and an empty destination.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not read afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' Second hop. Its return value becomes the V30 input to the last step.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(backVersionObj, currentVersionObj2)
            ' The caller's dest is forwarded to the V55 ConvertList, and that call's return value
            ' is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CAuthSetting.ConvertList(currentVersionObj3, dest)

        End Function

    End Class
End Namespace
