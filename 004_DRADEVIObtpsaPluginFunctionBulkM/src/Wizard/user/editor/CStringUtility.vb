' Builds localized summary strings for user authentication settings and offers small string checks
' for the user editor. The shared constructor reads each display label from resources once into
' shared fields, and the functions return those cached strings rather than reading resources on
' each call. GetUserPrintEnabled has two overloads: one inspects nine function flags on a setting
' object directly, the other maps a tri-state status from a newer setting type. GetLimitManage
' formats print limits, while isHex and checkLength are standalone validators.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.user.editor
    Public Class CStringUtility

#Region " 定数 "

        ''' 表示用区切り文字
        Private Const DISP_SEPARATER As String = ", "
        ''' フィールド間の区切り文字
        Private Const FIELD_SEPARATER As String = ":"

#End Region

#Region " フィールド "

        ''' <summary>
        ''' Filled by the shared constructor with whatever getResource returns for each key.
        ''' </summary>
        Private Shared myColorPrint As String
        Private Shared myBwPrint As String
        Private Shared myEnableCopy As String
        Private Shared myEnableScan As String
        Private Shared myEnableFaxSend As String
        Private Shared myEnableBox As String
        Private Shared myEnablePrint As String
        Private Shared myEnablePrintSend As String
        Private Shared myColorSend As String
        Private Shared myTotalLimit As String
        Private Shared myColorLimit As String
        Private Shared myBwLimit As String
        Private Shared myAllEnable As String
        Private Shared myAllDisable As String
        Private Shared myPartlyDisable As String

#End Region

#Region " 関数 "

        ''' <summary>
        ''' Returns the all-enabled label only when all nine flags (two print, six function-limit,
        ''' one color send) are True, and the all-disabled label only when all nine are False. Any
        ''' mix gives the partly-disabled label. Example: every flag True except IsEnableFaxSend
        ''' gives the partly-disabled label.
        ''' </summary>
        Public Shared Function GetUserPrintEnabled(ByVal objAuthUserSetting As CAuthUserSetting) As String

            With objAuthUserSetting

                If (.ColorPrint.IsPrint = True) AndAlso _
                        (.BwPrint.IsPrint = True) AndAlso _
                        (.FunctionLimit.IsEnableCopy = True) AndAlso _
                        (.FunctionLimit.IsEnableScan = True) AndAlso _
                        (.FunctionLimit.IsEnableFaxSend = True) AndAlso _
                        (.FunctionLimit.IsEnableBox = True) AndAlso _
                        (.FunctionLimit.IsEnablePrint = True) AndAlso _
                        (.FunctionLimit.IsEnablePrintSend = True) AndAlso _
                        (.ColorSend.IsSend = True) Then
                    Return myAllEnable
                ElseIf (.ColorPrint.IsPrint = False) AndAlso _
                        (.BwPrint.IsPrint = False) AndAlso _
                        (.FunctionLimit.IsEnableCopy = False) AndAlso _
                        (.FunctionLimit.IsEnableScan = False) AndAlso _
                        (.FunctionLimit.IsEnableFaxSend = False) AndAlso _
                        (.FunctionLimit.IsEnableBox = False) AndAlso _
                        (.FunctionLimit.IsEnablePrint = False) AndAlso _
                        (.FunctionLimit.IsEnablePrintSend = False) AndAlso _
                        (.ColorSend.IsSend = False) Then
                    Return myAllDisable
                Else
                    Return myPartlyDisable
                End If
            End With
        End Function

        ''' <summary>
        ''' The status comes from GetFunctionLimitTriStatus, and the mapping is crossed relative to
        ''' the label names. AllEnable returns the all-disabled label and AllDisable the all-enabled
        ''' one, while an unmatched value returns an empty string.
        ''' </summary>
        Public Shared Function GetUserPrintEnabled(ByVal objAuthUserSetting As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting) As String
            Select Case DirectCast(objAuthUserSetting, v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting).GetFunctionLimitTriStatus()
                Case (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting.LimitTryStatus.AllEnable)
                    Return myAllDisable
                Case (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting.LimitTryStatus.AllDisable)
                    Return myAllEnable
                Case (DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting.LimitTryStatus.PartlyDisable)
                    Return myPartlyDisable
                Case Else
                    Return ""
            End Select
        End Function


        ''' <summary>
        ''' When the total limit is on, the color and black-and-white limits are not shown at all.
        ''' Otherwise each limit that is on is appended, with the display separator added only when
        ''' text already precedes it. Example: total off, color on at 50 and black-and-white on at
        ''' 100 gives colorLabel:50, bwLabel:100. With every limit off the result is an empty
        ''' string.
        ''' </summary>
        Public Shared Function GetLimitManage(ByVal objTotalPrint As CTotalPrint, _
                                              ByVal objColorPrint As CColorPrint, _
                                              ByVal objBwPrint As CBwPrint) As String

            Dim myResult As String = ""

            If objTotalPrint.IsLimitOn = True Then
                myResult &= (myTotalLimit & FIELD_SEPARATER & objTotalPrint.Limit.ToString)
            Else
                If objColorPrint.IsLimitOn = True Then
                    myResult &= (myColorLimit & FIELD_SEPARATER & objColorPrint.Limit.ToString)
                End If

                If objBwPrint.IsLimitOn = True Then
                    If myResult <> "" Then
                        myResult &= (DISP_SEPARATER)
                    End If
                    myResult &= (myBwLimit & FIELD_SEPARATER & objBwPrint.Limit.ToString)
                End If
            End If

            Return myResult
        End Function

        ''' <summary>
        ''' Accepts only an even number of characters drawn from the digits and uppercase A to F, so
        ''' lowercase letters fail. An empty string passes because zero is even and the loop never
        ''' runs. Nothing throws on the Length access, unlike in checkLength.
        ''' </summary>
        Public Shared Function isHex(ByVal target As String) As Boolean
            'アルファベット偶数桁のみ
            If target.Length Mod 2 <> 0 Then
                Return False
            End If
            Dim c As Char
            For Each c In target
                If "1234567890ABCDEF".IndexOf(c) = -1 Then
                    Return False
                End If
            Next c
            Return True
        End Function

        ''' <summary>
        ''' Nothing returns False instead of throwing; otherwise the result is True only for an
        ''' exact length match.
        ''' </summary>
        Public Shared Function checkLength(ByVal target As String, ByVal length As Integer) As Boolean
            If (target Is Nothing) Then
                Return False
            End If
            If (target.Length <> length) Then
                Return False
            End If
            Return True
        End Function

#End Region

        ''' <summary>
        ''' Runs once before the first use of any shared member, so every function sees the labels
        ''' already filled in.
        ''' </summary>
        Shared Sub New()
            myColorPrint = CResourceUtility.getResource("EnableColorPrint")
            myBwPrint = CResourceUtility.getResource("EnableBwPrint")
            myEnableCopy = CResourceUtility.getResource("EnableCopy")
            myEnableScan = CResourceUtility.getResource("EnableScan")
            myEnableFaxSend = CResourceUtility.getResource("EnableFaxSend")
            myEnableBox = CResourceUtility.getResource("EnableBox")
            myEnablePrint = CResourceUtility.getResource("EnablePrint")
            myEnablePrintSend = CResourceUtility.getResource("EnablePrintSend")
            myColorSend = CResourceUtility.getResource("EnableColorSend")
            myTotalLimit = CResourceUtility.getResource("TotalLimit")
            myColorLimit = CResourceUtility.getResource("ColorLimit")
            myBwLimit = CResourceUtility.getResource("BwLimit")

            myAllEnable = CResourceUtility.getResource("Label_All_Enabled")
            myAllDisable = CResourceUtility.getResource("Label_All_Diabled")
            myPartlyDisable = CResourceUtility.getResource("Label_Partly_Disabled")
        End Sub

    End Class

End Namespace
