Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CEnumDefine = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V53CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V23toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps edit flags by member name. A flag not listed leaves the Select with no Return, so
        ''' the function yields the enum's default value, 0. A flag added to the enums needs its own
        ''' Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23CEnumDefine.EEditFlag) As V53CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V23CEnumDefine.EEditFlag.Add
                    Return V53CEnumDefine.EEditFlag.Add
                Case V23CEnumDefine.EEditFlag.Illegal
                    Return V53CEnumDefine.EEditFlag.Illegal
                Case V23CEnumDefine.EEditFlag.Invaild
                    Return V53CEnumDefine.EEditFlag.Invaild
                Case V23CEnumDefine.EEditFlag.Original
                    Return V53CEnumDefine.EEditFlag.Original
                Case V23CEnumDefine.EEditFlag.Update
                    Return V53CEnumDefine.EEditFlag.Update
                Case V23CEnumDefine.EEditFlag.Initial
                    Return V53CEnumDefine.EEditFlag.Initial
                Case V23CEnumDefine.EEditFlag.Common
                    Return V53CEnumDefine.EEditFlag.Common

            End Select
        End Function
        ''' <summary>
        ''' Empty text and Nothing both give False. Any other text goes to CBool: "True" or "False"
        ''' in any case, or a number where 0 gives False and any other value gives True. Text that
        ''' is neither throws InvalidCastException.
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
