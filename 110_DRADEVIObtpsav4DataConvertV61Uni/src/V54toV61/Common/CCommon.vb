' Maps a V54 edit flag to the V61 edit flag member of the same name.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V54toV61.Common
    Public Class CCommon

        ''' <summary>
        ''' Matching is by member name, not by number, so the result stays correct even if the two
        ''' enums give a member different numeric values.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V54.Device.Common.CEnumDefine.EEditFlag) As V61.Device.Common.CEnumDefine.EEditFlag

            Dim iEditFlag As V61.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case V54.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Appended

                Case V54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Registered

                Case V54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Modified

                Case V54.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case V54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Registered

                Case V54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Registered

                Case V54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V61.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select

            ' A V54 value that matches no case reaches this line and returns iEditFlag. That
            ' variable is never assigned, so it holds the V61 enum's default, numeric zero.
            Return iEditFlag
        End Function

    End Class

End Namespace
