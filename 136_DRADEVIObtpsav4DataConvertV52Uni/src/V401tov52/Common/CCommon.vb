Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401tov52.Common

    ''' <summary>
    ''' Shared helpers for converting values between the V4.01 and V5.2 enum definitions.
    ''' </summary>
    Public Class CCommon

#Region " Search "

        ''' <summary>
        ''' Get a edit flag from 401 to V52
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            ' Each flag maps to the V5.2 member of the same name. A value outside these cases
            ' reaches End Function and returns the V5.2 enum's zero value.
            Select Case objEditFlag

                Case EEditFlag.Add
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add

                Case EEditFlag.None
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None

                Case EEditFlag.Delete
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Delete

                Case EEditFlag.Change
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Change

                Case EEditFlag.NotSet
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotSet

                Case EEditFlag.NotAllowChangeEntry
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotAllowChangeEntry

                Case EEditFlag.NotAllowChangeAll
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotAllowChangeAll

            End Select

        End Function

#End Region

    End Class

End Namespace
