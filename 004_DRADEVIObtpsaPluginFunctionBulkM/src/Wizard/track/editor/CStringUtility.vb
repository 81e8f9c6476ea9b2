' Builds short display strings that describe a track template's settings. One kind of string says
' whether printing and sending are all allowed, all blocked or mixed. The other kind formats
' print-count limits as "label:count" pairs joined by ", ". All labels are resource strings read
' once into shared fields when the class is first used, so each call reuses the same text. The
' template-selection dialog calls these methods for each list row.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataConvert
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Namespace Wizard.track.editor
    Public Class CStringUtility

#Region "定数定義"
        'ディスプレイセパレータ
        Private Const DISP_SEPARATER As String = ", "
        Private Const FIELD_SEPARATER As String = ":"
#End Region

#Region "プライベートメンバー定数"
        '印刷許可（カラー印刷許可）
        Private Shared myColorPrint As String = Resource.CResourceUtility.getResource("EnableColorPrint")
        '印刷許可（白黒印刷許可）
        Private Shared myBwPrint As String = Resource.CResourceUtility.getResource("EnableBwPrint")
        '機能制限（コピー機能）
        Private Shared myEnableCopy As String = Resource.CResourceUtility.getResource("EnableCopy")
        '機能制限（スキャン送信機能）
        Private Shared myEnableScan As String = Resource.CResourceUtility.getResource("EnableScan")
        '機能制限（ファックス機能）
        Private Shared myEnableFaxSend As String = Resource.CResourceUtility.getResource("EnableFaxSend")
        '機能制限（ボックス機能）
        Private Shared myEnableBox As String = Resource.CResourceUtility.getResource("EnableBox")
        '機能制限（プリント機能）
        Private Shared myEnablePrint As String = Resource.CResourceUtility.getResource("EnablePrint")
        '機能制限（プリント先行送信機能）
        Private Shared myEnablePrintSend As String = Resource.CResourceUtility.getResource("EnablePrintSend")
        '機能制限（カラー送信禁止機能）
        Private Shared myColorSend As String = Resource.CResourceUtility.getResource("EnableColorSend")
        '復号可能回数制限
        Private Shared myTotalLimit As String = Resource.CResourceUtility.getResource("TotalLimit")
        'カラー印刷回数制限
        Private Shared myColorLimit As String = Resource.CResourceUtility.getResource("ColorLimit")
        '白黒印刷回数制限
        Private Shared myBwLimit As String = Resource.CResourceUtility.getResource("BwLimit")
        ''' <summary>
        ''' These are the three summary labels returned by both GetTrackPrintEnabled overloads.
        ''' </summary>
        Private Shared myAllEnable As String = Resource.CResourceUtility.getResource("Label_All_Enabled")
        Private Shared myAllDisable As String = Resource.CResourceUtility.getResource("Label_All_Diabled")
        Private Shared myPartlyDisable As String = Resource.CResourceUtility.getResource("Label_Partly_Disabled")
#End Region


#Region "public関数"
        ''' <summary>
        ''' Returns the all-enabled label only when color print, B/W print and color send are all
        ''' True, and the all-disabled label only when all three are False. Any mix, such as color
        ''' print on with the other two off, gives the partly-disabled label.
        ''' </summary>
        Public Shared Function GetTrackPrintEnabled(ByVal objTrackSetting As DataObject.Device.UserAuth.Parameter.CTrackSetting) As String
            With objTrackSetting
                If .ColorPrint.IsPrint = True AndAlso .BwPrint.IsPrint = True AndAlso .ColorSend.IsSend = True Then
                    Return myAllEnable
                ElseIf .ColorPrint.IsPrint = False AndAlso .BwPrint.IsPrint = False AndAlso .ColorSend.IsSend = False Then
                    Return myAllDisable
                End If
                Return myPartlyDisable
            End With
        End Function
        ''' <summary>
        ''' The newer setting works out its own three-way status. Any value other than the three
        ''' handled cases returns an empty string, which leaves the list cell blank.
        ''' </summary>
        Public Shared Function GetTrackPrintEnabled(ByVal objTrackSetting As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As String
            With objTrackSetting
                Select Case .GetFunctionLimitTriStatus
                    Case DataObjectV50.Device.UserAuth.Parameter.CTrackSetting.LimitTryStatus.AllEnable
                        Return myAllEnable
                    Case DataObjectV50.Device.UserAuth.Parameter.CTrackSetting.LimitTryStatus.PartlyDisable
                        Return myPartlyDisable
                    Case DataObjectV50.Device.UserAuth.Parameter.CTrackSetting.LimitTryStatus.AllDisable
                        Return myAllDisable
                    Case Else
                        Return ""
                End Select
            End With
        End Function
        ''' <summary>
        ''' The total-count limit wins: when it is on, only it is shown, even if the color or B/W
        ''' limits are also on. Otherwise each active limit is added; for example, color limit 10
        ''' and B/W limit 5 give "colorLabel:10, bwLabel:5". When no limit is on, the result is an
        ''' empty string.
        ''' </summary>
        Public Shared Function GetLimitManage(ByVal objTotalPrint As DataObject.Device.UserAuth.Parameter.CTotalPrint, ByVal objColorPrint As DataObject.Device.UserAuth.Parameter.CColorPrint, ByVal objBwPrint As DataObject.Device.UserAuth.Parameter.CBwPrint) As String
            Dim result As String = ""
            '復号可能回数制限
            If objTotalPrint.IsLimitOn = True Then
                result &= myTotalLimit & FIELD_SEPARATER & objTotalPrint.Limit.ToString
            Else
                'カラー印刷回数制限
                If objColorPrint.IsLimitOn = True Then
                    result &= myColorLimit & FIELD_SEPARATER & objColorPrint.Limit.ToString
                End If
                '白黒印刷回数制限
                If objBwPrint.IsLimitOn = True Then
                    ' The separator is added only when a color entry comes before it, so a B/W
                    ' entry on its own has no leading ", ".
                    If result <> "" Then result &= DISP_SEPARATER
                    result &= myBwLimit & FIELD_SEPARATER & objBwPrint.Limit.ToString
                End If
            End If
            Return result
        End Function
#End Region

    End Class

End Namespace
