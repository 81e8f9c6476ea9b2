' Holds five text settings, UsingCommonGui, ShowSaveCheck, UserChecked, Title and Language, and
' offers a value copy and a field-by-field comparison. All five are plain strings with no parsing
' or validation here, so any text a caller sets is kept, copied and compared as is.
Namespace Common
    Public Class CCommonCommonGUIFlg 'CommonGUIFlg

        Private myUsingCommonGui As String '使用フラグ
        Private myShowSaveCheck As String
        Private myUserChecked As String
        Private myTitle As String
        Private myLanguage As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property

        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(Value As String)
                ' Unlike the neighbouring setters the parameter is declared without ByVal, which
                ' VB treats the same way, so the value is stored unchanged.
                myShowSaveCheck = Value
            End Set
        End Property

        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Every field starts as an empty string, so a fresh instance can be copied and
            ' compared without meeting Nothing.
            myUsingCommonGui = ""
            myShowSaveCheck = ""
            myUserChecked = ""
            myTitle = ""
            myLanguage = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonCommonGUIFlg
            ' Copying the string references is enough for an independent copy because strings are
            ' immutable; a later change to either object's fields does not reach the other.
            Dim instance As New CCommonCommonGUIFlg

            With instance
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' Fields are compared ordinally and case-sensitively in declaration order,
            ' UsingCommonGui through Language, and the first difference returns False; e.g. Title
            ' "Scan" against "scan" fails even if every other field matches.
            With objInfo
                If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return False
                ElseIf Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return False
                ElseIf Me.UserChecked.Equals(.UserChecked) = False Then
                    Return False
                ElseIf Me.Title.Equals(.Title) = False Then
                    Return False
                ElseIf Me.Language.Equals(.Language) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
