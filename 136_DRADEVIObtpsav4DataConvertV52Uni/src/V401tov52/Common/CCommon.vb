' Maps a V401 edit flag value to the V52 edit flag member of the same name, with one case per
' member. A value that no case matches reaches End Function without a Return, so the function
' yields the default zero value of the V52 enum.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401tov52.Common

    Public Class CCommon

#Region " Search "

        ''' <summary>
        ''' Get a edit flag from 401 to V52
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            ' Values are matched by member name, not by number, so the two enums may number their
            ' members differently.
            Select Case objEditFlag

                Case EEditFlag.Appended
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended

                Case EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered

                Case EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                Case EEditFlag.NotRegistered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                Case EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

            End Select

        End Function

#End Region

    End Class

End Namespace
