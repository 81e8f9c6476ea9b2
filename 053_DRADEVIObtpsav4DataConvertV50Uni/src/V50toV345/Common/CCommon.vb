Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Common
    ''' <summary>
    ''' Shared helpers for mapping values between the two data models.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the older enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            ' A value not listed here leaves _EditFlag unassigned, so the older enum's zero value
            ' is returned.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.None
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Edit
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.Delete
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Person
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Person
                Case CEnumDefine.EEditFlag.Company
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Company
                Case CEnumDefine.EEditFlag.SpecificRecipient
                    _EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.SpecificRecipient

            End Select
            Return _EditFlag
        End Function
    End Class

End Namespace
