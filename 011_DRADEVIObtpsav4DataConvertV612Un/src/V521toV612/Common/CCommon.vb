Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V521toV612.Common
    ''' <summary>
    ''' Shared helpers for moving common values from the older data objects to the newer ones.
    ''' </summary>
    Public Class CCommon


        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Maps by name rather than by casting, so the result does not depend on the two enums
            ' sharing numeric values.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagAdd
                    Return CEnumDefine.EEditFlag.EditFlagAdd
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagNone
                    Return CEnumDefine.EEditFlag.EditFlagNone
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagDel
                    Return CEnumDefine.EEditFlag.EditFlagDel
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagEdit
                    Return CEnumDefine.EEditFlag.EditFlagEdit
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagMASKOFF
                    Return CEnumDefine.EEditFlag.EditFlagMASKOFF
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagMASKON
                    Return CEnumDefine.EEditFlag.EditFlagMASKON
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.EditFlagGroupDel
                    Return CEnumDefine.EEditFlag.EditFlagGroupDel
                    'コンパイラ対策
                Case Else
                    ' Any value outside the seven listed cases returns the zero value of the newer
                    ' enum instead of raising an error.
                    Dim ret1 As New CEnumDefine.EEditFlag
                    Return ret1
            End Select
        End Function


        ''' <summary>
        ''' For black-and-white devices, a black-only permission is widened to "All"; "All" and
        ''' "Off" pass through unchanged.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            ' Nothing gives an empty string, while an empty string itself falls to Case Else and
            ' gives "Off".
            If source Is Nothing Then
                Return String.Empty
            End If

            Select Case source
                ''全て利用可
                Case "All"
                    Return source
                ''白黒のみ利用可
                Case "BlackOnly"
                    Return "All"
                ''全て利用不可
                Case "Off"
                    Return source
                ' Any other text becomes "Off", so unrecognised values end up denying the
                ' function.
                Case Else
                    Return "Off"
            End Select
        End Function


    End Class
End Namespace
