' Normalizes device settings for a monochrome target. ConvertFunctionLimitForMonochrom rewrites a
' function-limit string so that only "All" and "Off" come out, and the UserAuth converters call it
' on each colour-related limit. GetEditFlag maps each known edit flag to the same member of the
' same enum type.
Namespace AllToMonochrom.Common
    Public Class CCommon
#Region "Property"

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Returns the member it receives for each of the seven listed flags. Any other value falls
        ''' through to the final Return Nothing, which for an enum gives its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            Select Case (objEditFlag)
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return Nothing
        End Function



        ''' <summary>
        ''' Maps a limit value for monochrome use. Nothing gives "", while "All" and "Off" pass
        ''' through unchanged. "BlackOnly" becomes "All" when bBlackToAll is True and "Off"
        ''' otherwise, and any other text becomes "Off". For example, "BlackOnly" with False gives
        ''' "Off", and "Color" also gives "Off".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String, ByVal bBlackToAll As Boolean) As String
            ' カラーを示す設定がMFPデータに含まれていたらMFPデータ内のカラーを示す設定をMFPデータに合わせたインストールオプション状態へ変更します。
            Const SETTINGVALUE_ALL As String = "All"
            Const SETTINGVALUE_BLACK_ONLY As String = "BlackOnly"
            Const SETTINGVALUE_OFF As String = "Off"

            Dim retFunctionLimitSetting As String

            ' A Nothing input returns an empty string rather than "Off", because it never reaches
            ' the Select below.
            If (source Is Nothing) Then
                Return ""
            End If

            retFunctionLimitSetting = source

            Select Case source

                ' VB Select Case does not fall through, so this empty case leaves "All" unchanged
                ' instead of running the BlackOnly branch.
                Case SETTINGVALUE_ALL
                Case SETTINGVALUE_BLACK_ONLY
                    If bBlackToAll = True Then
                        retFunctionLimitSetting = SETTINGVALUE_ALL
                    Else
                        retFunctionLimitSetting = SETTINGVALUE_OFF
                    End If
                Case SETTINGVALUE_OFF

                Case Else
                    retFunctionLimitSetting = SETTINGVALUE_OFF
            End Select

            Return retFunctionLimitSetting
        End Function
#End Region


    End Class
End Namespace
