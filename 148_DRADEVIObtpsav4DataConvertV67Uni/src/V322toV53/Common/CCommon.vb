Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports NewCEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V322toV53.Common

    ''' <summary>
    ''' Commonデータ変換クラス
    ''' </summary>
    ''' <remarks>Commonデータを変換する機能を提供する</remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name. A value outside these seven
        ''' cases falls through, and the function then returns the new enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As NewCEnumDefine.EEditFlag

            Select Case objEditFlag
                Case EEditFlag.CREATE
                    Return NewCEnumDefine.EEditFlag.CREATE
                Case EEditFlag.EDIT
                    Return NewCEnumDefine.EEditFlag.EDIT
                Case EEditFlag.DELETE
                    Return NewCEnumDefine.EEditFlag.DELETE
                Case EEditFlag.UNKNOWN
                    Return NewCEnumDefine.EEditFlag.UNKNOWN
                Case EEditFlag.Entry_CREATE
                    Return NewCEnumDefine.EEditFlag.Entry_CREATE
                Case EEditFlag.Entry_DELETE
                    Return NewCEnumDefine.EEditFlag.Entry_DELETE
                Case EEditFlag.Entry_EDIT
                    Return NewCEnumDefine.EEditFlag.Entry_EDIT
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB compares Nothing as equal to "", so both give False. Any other text goes to
            ' CBool, which throws InvalidCastException unless the text is "True", "False" or
            ' numeric.
            If strParam = "" Then Return False
            Return CBool(strParam)

        End Function

    End Class

End Namespace
