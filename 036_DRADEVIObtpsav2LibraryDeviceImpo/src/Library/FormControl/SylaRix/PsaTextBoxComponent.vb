' Extends TextBox so that every text change is run through Prohibit.Exclusion with the configured
' character type and prohibited list. A result that differs from the text sets IsError, and only
' the Change check type writes the cleaned text back, then restores the caret. Focusing the box
' selects all of its text.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check.Status
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.CharacterControl
Namespace Library.FormControl.SylaRix
Public Class PsaTextBoxComponent
    Inherits System.Windows.Forms.TextBox

    Private myProhibitCharacters() As String
    Private myCharacterType As Integer
    Private myCheckType As Check.Status.Type
    Private myIsError As Boolean
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()

    End Sub

    Public ReadOnly Property IsError As Boolean
        Get
            Return myIsError
        End Get
    End Property

    Public Property ProhibitCharacters() As String
        Get
            Return CharacterControl.Prohibit.CreateString(myProhibitCharacters)
        End Get
        Set(ByVal value As String)
            ' The setter parses the string into myProhibitCharacters, and the getter rebuilds a
            ' string from that array.
            CharacterControl.Prohibit.CreateArray(value, myProhibitCharacters)
        End Set
    End Property

    Public Property CharacterType() As Integer
        Get
            Return myCharacterType
        End Get
        Set(ByVal value As Integer)
            myCharacterType = value
        End Set
    End Property

    Public Property PsaCheckType() As Check.Status.Type
        Get
            Return myCheckType
        End Get
        Set(ByVal value As Check.Status.Type)
            myCheckType = value
        End Set
    End Property

    Private Sub myInit()
        '**********
        'プロパティデフォルト値
        '**********
        myCheckType = Check.Status.Type.NoOperation
        '**********
        'ローカル変数初期化
        myIsError = False
    End Sub


    Private Sub StringTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Dim iSelectionStart As Integer = Me.SelectionStart

        ' The caret position is captured before any rewrite and set back at the end.
        If iSelectionStart < 0 Then
            Return
        End If

        Dim strExcText As String = CharacterControl.Prohibit.Exclusion(Me.Text, myCharacterType, myProhibitCharacters)

        If strExcText <> Me.Text Then
            myIsError = True
        Else
            myIsError = False
        End If

        ' Only Change rewrites the text. NoOperation and any other type keep the text and only
        ' flag it.
        Select Case myCheckType
            Case Check.Status.Type.NoOperation
            Case Check.Status.Type.Change
                ' Assigning the stripped text raises TextChanged again, so this handler runs once
                ' more on the new text, and that run sets the final IsError.
                Me.Text = strExcText
        End Select
        ' Restores the caret index saved before the check, including when the text was not
        ' changed.
        Me.SelectionStart = iSelectionStart
    End Sub

    Private Sub StringTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.SelectAll()
    End Sub
End Class
End Namespace
