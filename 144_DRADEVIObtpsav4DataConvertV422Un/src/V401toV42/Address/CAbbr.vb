Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V401toV42.Address


    ''' <summary>アドレス帳 短縮 コレクションのデータコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' アドレス帳 短縮コレクション　コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>アドレス帳 短縮 コレクション
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
            Dim destList As DataObjectV42.Device.Address.CAbbrCollection

            ' The delegate builds the whole V4.2 collection, so the result holds whatever entries
            ' it produces from sourceList.
            destList = DataConvertV42.UnityToUnity.V401toV42.Address.CAbbr.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>アドレス帳 短縮 コレクション
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピーを開始するindex</param>
        ''' <returns>完了index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, _
                                                ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer

            Dim intEndIndex As Integer

            ' destList is ByRef here, so whatever collection it refers to after the delegate
            ' returns is also what the caller's variable refers to; the returned value is the end
            ' index that the delegate reports.
            intEndIndex = DataConvertV42.UnityToUnity.V401toV42.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            Return intEndIndex
        End Function

        ''' <summary>アドレス帳に入れる事の出来る送信モードかを判定する
        ''' </summary>
        ''' <param name="source">対象のアドレス帳設定データ</param>
        ''' <returns>True:入れる事の出来る送信モード　False:入れる事の出来ない送信モード</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean

            ' Fax or NotRegistered gives False, and every other send mode value gives True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.Fax _
                   , DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                   , DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function


        ''' <summary>V4.0.1からV4.2のコンバート(アブリビエーション設定データ)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ(アブリビエーション設定データ)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr

            ' dest is ByRef and goes straight to the delegate; the V4.2 entry it returns is passed
            ' back unchanged.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>文字列をブール型に変換する
        ''' </summary>
        ''' <param name="strParam">対象文字列</param>
        ''' <returns>変換後ブール型</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so both give False without calling
            ' CBool. Any other text goes to CBool: "True" gives True, "0" gives False, and text
            ' CBool cannot read raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>アドレス帳 短縮 コレクション
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
            Dim destList As DataObjectV42.Device.Address.CAbbrCollection

            ' This is the collection overload; the element type decides which Convert overload is
            ' called.
            destList = DataConvertV42.UnityToUnity.V401toV42.Address.CAbbr.Convert(sourceList)

            Return destList
        End Function

        ''' <summary>アドレス帳 短縮 単体 
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
            ' This single-entry overload converts one short-dial entry and returns a new V4.2
            ' object from the delegate.
            Return DataConvertV42.UnityToUnity.V401toV42.Address.CAbbr.Convert(source)
        End Function

    End Class
End Namespace
