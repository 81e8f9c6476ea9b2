' Maps V23 edit-state flags to V511s flags and turns V23 registered/unregistered text into a
' Boolean. Both methods are stateless and match the V23toV41 CCommon logic except for the target
' enum.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoConv23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports KoObj511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports KoConv511s = DRADEVIO.bt.psa.v4.DataConvertV511s

Namespace V23toV511s.Common
    ''' <summary>
    ''' 名称：共通変換クラス<br/>
    ''' 機能：共通的な変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EnumEditFlagをV23から変換する
        ''' </summary>
        ''' <param name="objEditFlag">EnumCRUDtype</param>
        ''' <returns>変換後のEnum</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag _
                                ) As KoObj511s.Device.Common.CEnumDefine.EEditFlag

            ' Each case matches a V23 flag by name and returns the V511s flag of the same name,
            ' covering seven values.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KoObj511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Any V23 flag not listed reaches this line; Nothing returned as an enum is the enum's
            ' default, numeric zero, not an error.
            Return Nothing
        End Function

        ''' <summary>
        ''' V23からの本体登録/未登録を文字列から
        ''' 本体登録/未登録へ変換する
        ''' </summary>
        ''' <param name="strParam">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Both Nothing and an empty string compare equal to an empty string literal in VB, so
            ' either one yields False.
            If "" = strParam Then
                Return False
            End If

            ' CBool parses True/False text regardless of case as well as numeric text, so "0"
            ' gives False and "2" gives True; anything else, such as "yes", throws
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
