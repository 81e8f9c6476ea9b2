Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V53toV72.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V53 edit flag to the V72 flag of the same name. A value not listed falls into
        ''' Case Else, which assigns nothing, so the default value of the V72 enum is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V53.Device.Common.CEnumDefine.EEditFlag) As V72.Device.Common.CEnumDefine.EEditFlag
            Dim rtnEditFlag As V72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Add
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.Add
                Case V53.Device.Common.CEnumDefine.EEditFlag.None
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.None
                Case V53.Device.Common.CEnumDefine.EEditFlag.Remove
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.Remove
                Case V53.Device.Common.CEnumDefine.EEditFlag.Update
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.Update
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modify
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.Modify
                Case V53.Device.Common.CEnumDefine.EEditFlag.AddWithPublicAdd
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.AddWithPublicAdd
                Case V53.Device.Common.CEnumDefine.EEditFlag.TreeAdd
                    rtnEditFlag = V72.Device.Common.CEnumDefine.EEditFlag.TreeAdd
                Case Else
            End Select

            Return rtnEditFlag
        End Function

    End Class

End Namespace
