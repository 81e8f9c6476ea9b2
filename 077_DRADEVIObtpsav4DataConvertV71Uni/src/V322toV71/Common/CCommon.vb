Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports OCommon = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V322toV71.Common
    ''' <summary>
    ''' Shared helpers the V322-to-V71 converters use to translate edit states and text flags.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集状態変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As OCommon.CEnumDefine.EEditFlag
            ' A source value not listed below leaves this at the target enum's zero value, and
            ' that value is returned.
            Dim enmEditFlag As OCommon.CEnumDefine.EEditFlag

            ' Each source edit state maps to the V71 state of the same name, so edit progress
            ' survives the conversion.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Edit
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.NoExecute
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.NoExecute
                Case CEnumDefine.EEditFlag.Lock
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.Lock
                Case CEnumDefine.EEditFlag.ToBeAdded
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.ToBeAdded
                Case CEnumDefine.EEditFlag.ToBeDeleted
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.ToBeDeleted
                Case CEnumDefine.EEditFlag.ToBeReplaced
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.ToBeReplaced
                Case CEnumDefine.EEditFlag.ToBeSentOnly
                    enmEditFlag = OCommon.CEnumDefine.EEditFlag.ToBeSentOnly
            End Select

            Return enmEditFlag

        End Function

        ''' <summary>
        ''' 文字列→Boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Empty text, and Nothing (which VB compares equal to ""), reads as False.
            If strParam = "" Then
                Return False

            Else
                ' CBool accepts "True" or "False" in any case, or a number (nonzero is True). Any
                ' other text throws InvalidCastException.
                Return CBool(strParam)

            End If

        End Function
    End Class
End Namespace
