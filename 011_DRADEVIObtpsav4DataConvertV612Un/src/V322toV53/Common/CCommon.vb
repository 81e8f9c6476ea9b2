Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DeviceV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device


Namespace V322toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V322 edit flag to the V53 member of the same name. An unlisted value falls
        ''' through the Select and returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As DeviceV53.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.[False]
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.[False]

                Case Device.Common.CEnumDefine.EEditFlag.None
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.None

                Case Device.Common.CEnumDefine.EEditFlag.Add
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Add

                Case Device.Common.CEnumDefine.EEditFlag.Update
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Update

                Case Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Delete

                Case Device.Common.CEnumDefine.EEditFlag.ForceDelete
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.ForceDelete

                Case Device.Common.CEnumDefine.EEditFlag.DefaultSet
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.DefaultSet

            End Select

        End Function

        ''' <summary>
        ''' Empty or Nothing gives False. Other text goes through CBool, so "True"/"False" and
        ''' numbers work ("0" gives False, "5" gives True), and anything else throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
