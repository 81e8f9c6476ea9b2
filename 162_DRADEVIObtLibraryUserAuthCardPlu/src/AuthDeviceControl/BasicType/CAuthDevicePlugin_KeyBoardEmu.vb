' Provides a keyboard-style input plugin with a single text card kind: CreateInstance registers
' one CCardInfo_Extra whose ID, name and card type are all "ExtraCardType_117", and GetCardID
' shows a CardReaderDialog and reads the entered ID back from the dialog's Tag Hashtable. No
' assembly is loaded, and the card ID is taken as a string rather than as bytes.
Imports DRADEVIO.bt.Library.UserAuth.Common

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' KeyBoardEmuプラグインクラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAuthDevicePlugin_KeyBoardEmu
        Inherits CAuthDevicePlugin
        Private Const CONST_VERSION As String = "1.0"
        ''' <summary>
        ''' The card ID and the card-type name share one string.
        ''' </summary>
        Private Const Text_CARD_ID As String = "ExtraCardType_117"
        Private Const Text_CARD_TYPE As String = "ExtraCardType_117"
        Private Const Text_DISP_CARD_NAME As String = "Text"
        Private Const Text_REQUIRED_PADDING As Boolean = False
        ''' <summary>
        ''' Typed text may be up to 256 characters, with no padding.
        ''' </summary>
        Private Const Text_MAXLEN As Integer = 256


        ''' <summary>
        ''' コンストラクタ</summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' インスタンスを生成する</summary>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateInstance() As CAuthDevicePlugin_KeyBoardEmu
            Dim oInstance As New CAuthDevicePlugin_KeyBoardEmu
            Dim CardInfo As CCardInfo

            oInstance.ID = ID_AU_KeyBoardEmulation
            oInstance.Version = CONST_VERSION
            oInstance.PluginName = ID_AU_KeyBoardEmulation

            ' 通常カード読み込み可能なカードの設定
            CardInfo = New CCardInfo_Extra
            CardInfo.ID = Text_CARD_ID
            CardInfo.Name = Text_CARD_TYPE
            CardInfo.CardTypeInfo.DisplayCardName = Text_DISP_CARD_NAME
            CardInfo.SetCardType(Text_CARD_TYPE)
            CardInfo.RequrePadding = Text_REQUIRED_PADDING
            CardInfo.MaxLength = Text_MAXLEN
            oInstance.SupportCardList.Add(CardInfo)

            Return oInstance
        End Function

        ''' <summary>
        ''' カードIDを取得する</summary>
        ''' <param name="parent">親フォーム</param>
        ''' <param name="ReadCardTypeList">読み取り対象のカードタイプ</param>
        ''' <param name="Config">Config情報</param>
        ''' <param name="TimeOut">タイムアウト(ミリ秒)</param>
        ''' <returns>カード読み取りに成功した場合はTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function GetCardID(ByVal parent As System.Windows.Forms.Form, ByVal ReadCardTypeList As System.Collections.Generic.List(Of CCardTypeInfo.ECardType), ByVal Config As String, ByVal TimeOut As Integer) As Boolean
            ' Created before the Try so that the Finally disposes it on every path, including the
            ' early parameter-error returns.
            Dim frmInput As CardReaderDialog = New CardReaderDialog
            Dim HashParams As New Hashtable
            Try
                'パラメータチェック
                If (ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0 OrElse ReadCardTypeList.Count > 1) Then
                    ' Exactly one card type is accepted here, not one or two as in the AU-206
                    ' plugin.
                    ReadResult = ReadResultEnum.ParameterError
                    Return False
                End If

                'ReadCardTypeがサポートしていない場合もエラーにする
                For Each u As CCardTypeInfo.ECardType In ReadCardTypeList
                    If (IsSupportCardType(u) = False) Then
                        ReadResult = ReadResultEnum.NotSupportCardTypeError
                        Return False
                    End If
                Next

                ' The dialog reports through its Tag; a Tag that is Nothing or not a Hashtable
                ' makes the lookups below throw, which ends in UnexpectedError.
                Dim frmResult As DialogResult = frmInput.ShowDialog(parent)

                HashParams = CType(frmInput.Tag, Hashtable)

                If (frmResult = System.Windows.Forms.DialogResult.OK) Then
                    ReadResult = ReadResultEnum.Success
                    ReadCardID = CType(HashParams.Item(LOADABLE_PRMLIST_CARDID), String)
                    ' The card type is taken from the request, not reported by the dialog.
                    ReadCardType = ReadCardTypeList(0)
                    ResultMessage = CType(HashParams.Item("StatusString"), String)
                    Return True
                Else
                    ReadResult = ReadResultEnum.ReadError
                    ResultMessage = CType(HashParams.Item("StatusString"), String)
                    Return False
                End If
            Catch ex As Exception
                Me.ReadResult = ReadResultEnum.UnexpectedError
                Return False
            Finally
                frmInput.Dispose()
            End Try

        End Function


    End Class
End Namespace
