' Carries the options for one address book import request: a CSendModeOptions object and two
' automatic conversion flags, AutoChange and AutoChange2, both False until a caller sets them.
' Copy, visible only inside this assembly, builds a second request whose SendModeOptions comes
' from CSendModeOptions.Copy rather than from the instance the property setter stores.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant

Namespace Data.Info

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' アドレス帳のインポート要求情報を定義するクラス
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class CAbbrRequestItems

        ''' <summary>送信モードまたは追加項目設定クラス</summary>
        Private mySendModeOptions As New DRADEVIO.bt.psa.v2.Library.FileImportLib.Data.Info.Parameter.CSendModeOptions

        ''' <summary>
        ''' 自動変換を行う(初期値)
        ''' 自動変換を行わない場合は、QuestionTitleの設定を行わなくてはならない。
        ''' </summary>
        Private myAutoChange As Boolean

        ''' <summary>
        ''' [追加] 自動変換を行う[自動変換2](初期値)
        ''' 文字列のマッチングは「検索文字列を含む」とする。
        ''' </summary>
        Private myAutoChange2 As Boolean

#Region "プロパティ"

        ''' <summary>送信モードまたは追加項目設定クラスを設定・取得します。</summary>
        ''' <value>送信モードまたは追加項目設定クラス</value>
        ''' <returns>送信モードまたは追加項目設定クラス</returns>
        Public Property SendModeOptions() As Parameter.CSendModeOptions
            Set(ByVal Value As Parameter.CSendModeOptions)
                ' Stored by reference, so a shared CSendModeOptions changes for every holder.
                mySendModeOptions = Value
            End Set
            Get
                Return mySendModeOptions
            End Get
        End Property

        ''' <summary>
        ''' 自動変換を行う(初期値)
        ''' 自動変換を行わない場合は、QuestionTitleの設定を行わなくてはならない。
        ''' </summary>
        Public Property AutoChange() As Boolean
            Set(ByVal Value As Boolean)
                myAutoChange = Value
            End Set
            Get
                Return myAutoChange
            End Get
        End Property

        ''' <summary>
        ''' [追加] 自動変換を行う[自動変換2](初期値)
        ''' 文字列のマッチングは「検索文字列を含む」とする。
        ''' </summary>
        Public Property AutoChange2() As Boolean
            Set(ByVal Value As Boolean)
                myAutoChange2 = Value
            End Set
            Get
                Return myAutoChange2
            End Get
        End Property

#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' 自クラスの値を返す
        ''' </summary>
        ''' <returns>自クラスの値</returns>
        Friend Function Copy() As CAbbrRequestItems
            ' The new instance starts with its own CSendModeOptions from the field initializer,
            ' and the assignment below replaces it.
            Dim myAbbrRequestItems As New CAbbrRequestItems

            With myAbbrRequestItems
                ' SendModeOptions starts as a new instance, but if a caller has set it to Nothing,
                ' this call throws NullReferenceException, so Copy needs a non-null value here.
                .SendModeOptions = Me.SendModeOptions.Copy
                .AutoChange = Me.AutoChange
                ' Both flags are plain Boolean values, so the copy keeps their current state with
                ' no link back; for example, setting the copy's AutoChange to True later leaves
                ' this object's AutoChange as it was.
                .AutoChange2 = Me.AutoChange2
            End With

            Return myAbbrRequestItems
        End Function


#End Region

    End Class

End Namespace
