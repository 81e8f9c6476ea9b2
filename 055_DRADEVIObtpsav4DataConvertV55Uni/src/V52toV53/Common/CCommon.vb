Imports DRADEVIO.bt.psa.v4

Namespace V52toV53.Common
    Public Class CCommon

#Region "Public Function"
        ''' <summary>
        ''' Maps each V52 edit flag to the V53 flag of the same name. A flag added to the V52 enum
        ''' needs its own Case here: an unmatched value reaches End Function and returns the V53
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.CLEAR
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CLEAR

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Confirm
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Confirm

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.High
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.High

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Low
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Low

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
            End Select
        End Function

#End Region
    End Class
End Namespace
