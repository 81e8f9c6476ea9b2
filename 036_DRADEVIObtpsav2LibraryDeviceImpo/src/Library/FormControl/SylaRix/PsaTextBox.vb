' Wraps a label and a PsaTextBoxComponent in one user control and passes most settings straight
' through to the inner label (lblText) or box (txtText). It also re-raises the box's input and
' focus events with this control as the sender. Validation happens in two places: the inner box
' flags or strips prohibited characters while the user types, and CheckItem later checks a whole
' value against the public fields declared here (Necessary, MaxLength, FormatCheckPattern,
' AsciiID, ProhibitCharacterCodeList). Set those fields before calling FormatControl, because
' FormatControl copies MaxLength, MaxValue, MinValue, Necessary and the prohibited list into the
' label and the box at the moment it runs.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check.Status
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.CharacterControl
Namespace Library.FormControl.SylaRix
Public Class PsaTextBox
    Inherits System.Windows.Forms.UserControl


    '[NOTICE]
    'メソッドおよびプロパティでLabelとTextBoxを操作する場合には
    'lblText,txtTextとして紐付けが行われています。

    'レイアウトが崩れてしまう恐れがありますので
    'レイアウトはPanel上で行ってください。(pnlBase)
    ' 1.プロパティ
    Public UseEnabled As Boolean ' 2017/02/27
    ''' <summary>
    ''' When False, CheckItem returns OK without running any check; myInit sets it to True.
    ''' </summary>
    Public ItemCheck As Boolean
    ''' <summary>
    ''' Prohibited characters kept as a single string; FormatControl copies it into the inner box,
    ''' and CheckItem parses it again on every call.
    ''' </summary>
    Public ProhibitCharacterCodeList As String
    ''' <summary>
    ''' Picks the extra character check in CheckItem by matching one of the AsciiID_ constants; 0,
    ''' the value myInit sets, matches none of them, so that check is skipped.
    ''' </summary>
    Public AsciiID As Integer

    ' 2017/02/27 -S
    Public FormatCheckPattern As Integer        ' フォーマットチェックパターン

    ''' <summary>
    ''' Values for FormatCheckPattern. myInit sets it to -1, which matches neither, so CheckItem
    ''' falls through to the prohibited-character and AsciiID checks.
    ''' </summary>
    Public Const FormatCheckPattern_IsYenZero As Integer = 1
    Public Const FormatCheckPattern_IsIpAddress As Integer = 2

    ' AsciiID
    Public Const AsciiID_AlphabetOrNumerical As Integer = 1
    Public Const AsciiID_Ascii As Integer = 2
    Public Const AsciiID_Domain As Integer = 3
    ' 2017/02/27 -E

    Public MaxLength As Integer
    ''' <summary>
    ''' MaxLength (default 255) is compared in CheckItem with the display width from CountStrLen,
    ''' not with the character count that the inner box's own MaxLength limits. MaxValue and
    ''' MinValue are used only when FormatControl sees CharacterType 0 or 4.
    ''' </summary>
    Public MaxValue As Decimal
    Public MinValue As Decimal
    ''' <summary>
    ''' When True, CheckItem reports NecessaryItem for an empty value, and FormatControl passes the
    ''' flag on to FormInit.Initialize.
    ''' </summary>
    Public Necessary As Boolean
    Private myProhibitCharacters() As String

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call myInit()

    End Sub

    ''' <summary>
    ''' Resets every public setting to its default. It writes to lblText and txtText, so it must run
    ''' after InitializeComponent, which is why New calls it second.
    ''' </summary>
    Private Sub myInit()
        Me.Enabled = True
        ItemCheck = True
        ProhibitCharacterCodeList = ""
        AsciiID = 0
        FormatCheckPattern = -1
        MaxLength = 255
        MaxValue = 0
        MinValue = 0
        Necessary = False
        ' NoOperation makes the inner box keep prohibited characters as they are typed and only
        ' flag them.
        CheckType = Check.Status.Type.NoOperation
        With Me
            .lblText.Text = ""
            .txtText.Text = ""
        End With
    End Sub

    ' 2.コンポーネント呼び出し(publicにてリレーさせる)
    Public WriteOnly Property CharacterType() As Integer
        Set(ByVal value As Integer)
            ' Write-only; the value is read back only through txtText.CharacterType, as
            ' FormatControl and CheckItem do.
            txtText.CharacterType = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the inner box's character limit; both InitializeWithLabel overloads, and therefore
    ''' FormatControl, overwrite it.
    ''' </summary>
    Public Property TextBoxLength() As Integer
        Get
            Return txtText.MaxLength
        End Get
        Set(ByVal value As Integer)
            txtText.MaxLength = value
        End Set
    End Property

    Public Property CheckType() As Check.Status.Type
        Get
            Return txtText.PsaCheckType
        End Get
        Set(ByVal value As Check.Status.Type)
            txtText.PsaCheckType = value
        End Set
    End Property

    Public Property LabelSize() As System.Drawing.Size
        Get
            Return lblText.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            lblText.Size = value
        End Set
    End Property

    Public Property LabelAlign() As System.Drawing.ContentAlignment
        Get
            Return lblText.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            lblText.TextAlign = value
        End Set
    End Property

    Public Property PasswordChar() As Char
        Get
            Return txtText.PasswordChar
        End Get
        Set(ByVal value As Char)
            txtText.PasswordChar = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the value in both this control's Tag and the label's Tag, but the getter
    ''' reads only this control's Tag.
    ''' </summary>
    Public Property LabelResource() As String
        Get
            Return CStr(Me.Tag)
        End Get
        Set(ByVal value As String)
            Me.Tag = value
            lblText.Tag = value
        End Set
    End Property

    Public Shadows Property Text() As String
        Get
            Return txtText.Text
        End Get
        Set(ByVal value As String)
            ' Switching to NoOperation for the assignment keeps the inner box from stripping
            ' prohibited characters from the assigned value even when CheckType is Change. The
            ' caller's CheckType is then put back.
            Dim savedCheckType As Check.Status.Type = CheckType
            CheckType = Check.Status.Type.NoOperation
            txtText.Text = value
            CheckType = savedCheckType
        End Set
    End Property

    Public Property Label() As String
        Get
            Return lblText.Text
        End Get
        Set(ByVal value As String)
            lblText.Text = value
        End Set
    End Property

    Public Property ProhibitCharacters() As String
        Get
            Return txtText.ProhibitCharacters
        End Get
        Set(ByVal value As String)
            txtText.ProhibitCharacters = value
        End Set
    End Property

    Public ReadOnly Property TextControl() As System.Windows.Forms.TextBox
        Get
            Return txtText
        End Get
    End Property

    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            Return lblText
        End Get
    End Property

    Public Shadows Property ImeMode() As System.Windows.Forms.ImeMode
        Get
            Return txtText.ImeMode
        End Get
        Set(ByVal value As System.Windows.Forms.ImeMode)
            txtText.ImeMode = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the inner box's last TextChanged check, so it turns True as soon as prohibited
    ''' characters appear, even under NoOperation.
    ''' </summary>
    Public ReadOnly Property IsError() As Boolean
        Get
            Return txtText.IsError
        End Get
    End Property

    ' 3.メソッド
    '= 2017/02/27 -S =====================================
    Public Sub SelectAll()
        With Me.txtText
            .SelectAll()
        End With
    End Sub
    '= 2017/02/27 -S =====================================

    Public Sub InitializeWithLabel(ByVal intMaxLength As Integer, ByVal blnNecessary As Boolean,
                            ByVal strLabelText As String, Optional ByVal lblNecessary As Label = Nothing)
        ' The box limit comes straight from intMaxLength, and the label plus the same limits go to
        ' FormInit.Initialize.
        txtText.MaxLength = intMaxLength
        Call FormInit.Initialize(Me.lblText, intMaxLength, blnNecessary, strLabelText, lblNecessary)
    End Sub

    Public Sub InitializeWithLabel(ByVal decMaxValue As Decimal, ByVal decMinValue As Decimal, ByVal blnNecessary As Boolean,
                           ByVal strLabelText As String, Optional ByVal blnNecessaryLabel As Label = Nothing)
        ' The box limit is the length of the maximum written as text: a MaxValue of 99999 gives 5,
        ' and 1234.5 gives 6.
        txtText.MaxLength = Len(decMaxValue.ToString)
        Call FormInit.Initialize(Me.lblText, decMaxValue, decMinValue, blnNecessary, strLabelText, blnNecessaryLabel)
    End Sub

    ' フォーマットコントロール
    Public Sub FormatControl(ByVal intLabelWidth As Integer, ByVal intTextWidth As Integer, Optional ByVal strLabelText As String = "")
        'TextBox内容セット
        With Me
            ' An empty strLabelText keeps the current label text here, but the empty string is
            ' still passed on to InitializeWithLabel.
            If strLabelText <> "" Then
                .lblText.Text = strLabelText
            End If
            ' CharacterType 0 or 4 uses the numeric overload with MaxValue and MinValue; any other
            ' type uses MaxLength and Necessary.
            Select Case .txtText.CharacterType
                Case 0, 4
                    Call Me.InitializeWithLabel(Me.MaxValue, Me.MinValue, Me.Necessary, strLabelText)
                Case Else
                    Call Me.InitializeWithLabel(Me.MaxLength, Me.Necessary, strLabelText)
            End Select
            With .txtText
                ' The prohibited list is copied last, after the label and the limits have been
                ' set.
                .ProhibitCharacters = Me.ProhibitCharacterCodeList
            End With
        End With
    End Sub

    ' 2017/02/27 -S
    Public Function CheckItem(ByVal strCheckValue As String, ByVal strCharsetArray() As String, ByRef strUnvalCharacters As String) As Check.Status.Result
        Dim prohibitList() As String = Nothing
        ' Checks run in a fixed order and the first failure is returned: a disabled control or
        ' ItemCheck off gives OK, then the required check, then width, then the format pattern.
        Dim resultObject As Check.Status.Result = Check.Status.Result.OK
        Try
            ' Cleared first, so only a prohibited-character failure leaves it non-empty.
            strUnvalCharacters = ""

            ' [Enabled]
            If Me.Enabled = False Then
                Return Check.Status.Result.OK
            End If

            If Me.ItemCheck = False Then
                ' 検査なし
                Return Check.Status.Result.OK
            End If

            ' 必須チェック
            If Me.Necessary Then
                If strCheckValue = "" Then
                    ' 空白で必須項目
                    Return Check.Status.Result.NecessaryItem
                End If
            End If

            ' 文字数チェック
            If Me.CountStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) > MaxLength Then
                ' Width comes from CountStrLen over the UTF-8 bytes. With MaxLength 4, "ab"
                ' followed by two kanji counts 1+1+2+2 = 6 and fails, while four half-width
                ' letters count 4 and pass.
                Return Check.Status.Result.OverLength
            End If

            ' フォーマットチェック
            Select Case FormatCheckPattern
                Case FormatCheckPattern_IsYenZero
                    ' VB has no escape sequences, so this matches the two-character text of a
                    ' backslash followed by zero. When this pattern is set, the
                    ' prohibited-character and AsciiID checks below are skipped.
                    If strCheckValue = "\0" Then
                        Return Check.Status.Result.InputYenZero
                    End If
                Case FormatCheckPattern_IsIpAddress
                    ' The IP check's result is returned as it is, so no prohibited-character or
                    ' AsciiID check runs for this pattern.
                    Return Check.IP.IsIPAddress(strCheckValue)
                Case Else
                    ' 禁止文字検査
                    Prohibit.CreateArray(Me.ProhibitCharacterCodeList, prohibitList)
                    ' Prohibited characters are found by comparing the value with what
                    ' Prohibit.Exclusion returns for the box's CharacterType and the freshly
                    ' parsed list; any difference counts as a failure.
                    If strCheckValue <> Prohibit.Exclusion(strCheckValue, Me.txtText.CharacterType, prohibitList) Then
                        resultObject = Check.Status.Result.ProhibitCharacterUsed
                        ' Reports the whole configured list, not only the characters found in the
                        ' value.
                        strUnvalCharacters = Me.ProhibitCharacterCodeList
                        Return Check.Status.Result.ProhibitCharacterUsed
                    End If

                    ' AsciiID
                    Select Case Me.AsciiID
                        Case AsciiID_AlphabetOrNumerical
                            ' 英数字チェック
                            If Not CharacterControl.CheckCharacter.IsAlphabetOrNumerical(strCheckValue, True) Then
                                Return Check.Status.Result.ExceptAlphabetOrNumericCharacterUsed
                            End If
                        Case AsciiID_Ascii
                            ' Ascii コード チェック
                            If Not CharacterControl.CheckCharacter.IsAscii(strCheckValue) Then
                                Return Check.Status.Result.ExceptAsciiCharacterUsed
                            End If
                        Case AsciiID_Domain
                            ' ドメインチェック
                            If Not Check.Domain.IsDomainName(strCheckValue) Then
                                ' A failed domain check returns the same result code as a failed
                                ' ASCII check.
                                Return Check.Status.Result.ExceptAsciiCharacterUsed
                            End If
                    End Select

            End Select

        Catch ex As Exception
            ' Any exception from the checks becomes GeneratingException instead of propagating;
            ' when no check fails, the starting value of OK is returned.
            resultObject = Check.Status.Result.GeneratingException
        Finally

        End Try
        Return resultObject
    End Function
    ' 2017/02/27 -E

    Public Function CountStrLen(ByVal byt() As Byte) As Integer
        '=======================================================================
        '機能      : バイトデータの長さを求める
        '
        '返り値    : 長さ
        '
        '備考      : UTF8のバイトデータに対応。
        '
        '=======================================================================
        Dim slen As Integer
        Dim cpos As Integer
        Dim spos As Integer

        ' Walks the UTF-8 bytes by lead byte. Leads 0-0x7F cover one byte, 0xC0-0xDF two and
        ' 0xE0-0xEF three, each measured by CountCharLen. A lead of 0xF0-0xF7 always adds 2 and
        ' skips four bytes, and any other byte adds 1 and moves on one byte.
        slen = 0
        ' GetUpperBound gives -1 for an empty array, so an empty string returns 0 before the Do
        ' loop, which would otherwise read byt(0).
        cpos = byt.GetUpperBound(0)

        If cpos < 0 Then
            Return slen
        End If

        spos = 0
        Do
            Select Case byt(spos)
                Case 0 To &H7F
                    slen = slen + CountCharLen(1, spos, byt)
                    spos = spos + 1
                Case &HC0 To &HDF
                    slen = slen + CountCharLen(2, spos, byt)
                    spos = spos + 2
                Case &HE0 To &HEF
                    ' For example, "あ" encodes as E3 81 82, a three-byte lead that CountCharLen
                    ' counts as 2.
                    slen = slen + CountCharLen(3, spos, byt)
                    spos = spos + 3
                Case &HF0 To &HF7
                    slen = slen + 2
                    spos = spos + 4
                Case Else
                    slen = slen + 1
                    spos = spos + 1
            End Select
        Loop While spos <= cpos

        Return slen
    End Function

    ''' <summary>
    ''' Turns the iLen bytes starting at iPos into an upper-case hex key, two digits per byte, and
    ''' maps that key to a display width.
    ''' </summary>
    Private Function CountCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt() As Byte) As Integer
        '=======================================================================
        '機能      : キャラクタ長を返す
        '
        '返り値    : MS932部分は１バイト、それ以外は２バイト
        '
        '備考      : Private
        '
        '=======================================================================
        Dim i As Integer
        Dim sKey As String = ""

        For i = 1 To iLen
            ' Prefixing "0" and taking the rightmost two characters pads single-digit bytes, so
            ' 0x0A becomes "0A" and the keys line up with the case labels.
            sKey &= Microsoft.VisualBasic.Strings.Right("0" & Hex(byt(iPos + i - 1)).ToUpper, 2)
        Next

        ' MS932の特殊文字(機種依存文字)を1バイトとして計測
        ' CAUTION: これ以外に追加するときは、「Hex(byt(iPos + i - 1)).ToUpper」の結果と同じ並びになることを考慮して対応してください。
        Select Case sKey
            ' The listed two-byte keys and the half-width katakana ranges fall through to the
            ' final Return 1. The ranges compare hex text, so "EFBDB1" (half-width katakana) lies
            ' inside "EFBDA1" To "EFBDBF".
            Case "C2B4", "C2A8", "C2B1", "C397", "C3B7", "C2B0", "C2A7", "C2B6"
                ' < 機種依存文字：MS932部分 >
            Case "EFBDA1" To "EFBDBF"
                ' < 半角カナ部分 >
            Case "EFBE80" To "EFBE9F"
                ' < 半角カナ部分 >
            Case Else
                ' Other sequences: one or two bytes count as 1 and three bytes as 2. iLen 4 never
                ' arrives here, because CountStrLen counts four-byte leads itself.
                Select Case iLen
                    Case 1
                        Return 1
                    Case 2
                        ' カナXXX二倍角
                        Return 1
                    Case 3
                        ' JIS第一水準・第二水準
                        Return 2
                    Case Else
                        ' JIS第三水準・その他文字
                        Return 0
                End Select
        End Select

        Return 1
    End Function
    ' 4.イベントリレー
    'リレー
    Public Event TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    '
    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' Each relay raises this control's event with Me as the sender and the original event
        ' args, so handlers see the PsaTextBox rather than the inner box.
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub txtText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyDown
        RaiseEvent KeyDown(Me, e)
    End Sub
    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress
        RaiseEvent KeyPress(Me, e)
    End Sub
    Private Sub txtText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtText.KeyUp
        RaiseEvent KeyUp(Me, e)
    End Sub
    Private Sub txtText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub
    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub
End Class
End Namespace
