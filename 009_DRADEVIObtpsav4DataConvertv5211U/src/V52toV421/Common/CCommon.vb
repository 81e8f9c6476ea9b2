Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV421.Common
    Public Class CCommon


        ''' <summary>
        ''' Maps each listed edit flag to the same value. A value outside the listed cases reaches
        ''' End Function and returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.ADD
                    Return CEnumDefine.EEditFlag.ADD

                Case CEnumDefine.EEditFlag.DELETE
                    Return CEnumDefine.EEditFlag.DELETE

                Case CEnumDefine.EEditFlag.EDIT
                    Return CEnumDefine.EEditFlag.EDIT

                Case CEnumDefine.EEditFlag.NONE
                    Return CEnumDefine.EEditFlag.NONE

                Case CEnumDefine.EEditFlag.RESERVE1
                    Return CEnumDefine.EEditFlag.RESERVE1

                Case CEnumDefine.EEditFlag.RESERVE2
                    Return CEnumDefine.EEditFlag.RESERVE2

                Case CEnumDefine.EEditFlag.UNKNOWN
                    Return CEnumDefine.EEditFlag.UNKNOWN

            End Select
        End Function

    End Class
End Namespace
