' Declares a Shared edit-flag conversion that takes a value of the V20 edit-flag enumeration and
' returns a value of the V55 edit-flag enumeration.
Namespace V20toV55.Common
    ''' <summary>
    ''' Holds no state. Its one Shared function is called through the class name without an
    ''' instance.
    ''' </summary>
    Public Class CCommon

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  objEditFlag  - EditFlag before change                                             *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     EditFlag after change                                                                   *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag

            Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Return editFlag

        End Function

    End Class
End Namespace
