' Holds the per-control edit state objects for a track's settings: two text fields, three enable
' checks, the limit and box-limit collections, and the account-stop check. Every object is created
' with the instance and exposed through a read/write property, so callers reach each control's own
' members through this holder. The class does no comparison or moving itself and has no combined
' Equals.
Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' Hot Folderの操作オブジェクトの集合を保持する
''' </summary>
''' <remarks></remarks>
Public Class CTrackEditState
    ''' <summary>
    ''' Password and track-info fields use CTextBox, so a mismatch during Compare blanks the edit
    ''' text, and Move writes it back only when the field is Checked.
    ''' </summary>
    Private myPasswordText As New CTextBox
    Private myTrackInfoText As New CTextBox
    ''' <summary>
    ''' Enable checks for colour, black-and-white and colour send, each an independent CCheckBox.
    ''' </summary>
    Private myColorEnabledCheck As New CCheckBox
    Private myBwEnabledCheck As New CCheckBox
    Private myColorSendEnabledCheck As New CCheckBox
    ''' <summary>
    ''' CLimitSetting has Compare and Move overloads for CTrackSetting objects; its Move does
    ''' nothing until one of its Execute flags is set.
    ''' </summary>
    Private myLimitSetting As New CLimitSetting
    Private myBoxLimitSetting As New CBoxLimitSetting
    ''' <summary>
    ''' Exposed under the name AccountStopSetting.
    ''' </summary>
    Private myAccountStop As New CCheckBox

    '-------------------------------------------------------------------------------
    '　機能：パスワード入力欄のCTextBoxオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：パスワード入力欄のオブジェクト
    '-------------------------------------------------------------------------------
    Public Property PasswordText() As CTextBox
        Get
            Return myPasswordText
        End Get
        Set(ByVal Value As CTextBox)
            ' Replacing a holder drops whatever edit state the old one collected.
            myPasswordText = Value
        End Set
    End Property


    Public Property TrackInfoText() As CTextBox
        Get
            Return myTrackInfoText
        End Get
        Set(ByVal Value As CTextBox)
            myTrackInfoText = Value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '　機能：カラーコピーチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：カラーコピーチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property ColorEnabledCheck() As CCheckBox
        Get
            Return myColorEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myColorEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：白黒コピーチェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：なし
    '　戻値：白黒コピーチェックのオブジェクト
    '-------------------------------------------------------------------------------
    Public Property BwEnabledCheck() As CCheckBox
        Get
            Return myBwEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myBwEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：カラー転送チェックのCCheckBoxオブジェクトにアクセスするプロパティを定義
    '　引数：CCheckBox
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Public Property ColorSendEnabledCheck() As CCheckBox
        Get
            Return myColorSendEnabledCheck
        End Get
        Set(ByVal Value As CCheckBox)
            myColorSendEnabledCheck = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '　機能：上限設定集合のCLimitSettingオブジェクトにアクセスするプロパティを定義する
    '　引数：なし
    '　戻値：上限設定集合のCLimitSettingオブジェクト
    '-------------------------------------------------------------------------------
    Public Property LimitSetting() As CLimitSetting
        Get
            Return myLimitSetting
        End Get
        Set(ByVal Value As CLimitSetting)
            ' The replacement must not be Nothing if later code reads its Equals or calls its
            ' Compare or Move.
            myLimitSetting = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' ボックス上限設定集合のCLimitSettingオブジェクトにアクセスするプロパティを定義する
    ''' </summary>
    ''' <returns>ボックス上限設定集合のCLimitSettingオブジェクト</returns>
    ''' <remarks></remarks>
    '-------------------------------------------------------------------------------
    Public Property BoxLimitSetting() As CBoxLimitSetting
        Get
            Return myBoxLimitSetting
        End Get
        Set(ByVal Value As CBoxLimitSetting)
            myBoxLimitSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' The only property in this class whose name differs from its backing field, myAccountStop.
    ''' </summary>
    Public Property AccountStopSetting() As CCheckBox
        Get
            Return myAccountStop
        End Get
        Set(ByVal Value As CCheckBox)
            myAccountStop = Value
        End Set
    End Property
End Class
End Namespace
