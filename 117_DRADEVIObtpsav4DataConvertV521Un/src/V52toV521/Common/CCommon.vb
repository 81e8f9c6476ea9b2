Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV521.Common
    ''' <summary>
    ''' Maps edit flags between the two data-format versions, member by member, with matching names
    ''' on both sides.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' A source value with no matching Case leaves objResult unassigned, so the V521 member
            ' whose underlying value is 0 is returned and no error is raised.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Creating
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Creating

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Updating
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Updating

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleting
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleting

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.DeletingError
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DeletingError

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.UpdateDeniedError
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UpdateDeniedError

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.UpdatingError
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UpdatingError

            End Select

            Return objResult

        End Function


    End Class
End Namespace
