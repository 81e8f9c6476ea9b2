' Combines a caption label (lblText) and a NumericUpDown (numText) into one control whose
' properties pass straight through to those two children. Range setup goes through
' InitializeWithLabel, which FormatControl also calls. It writes the bounds into numText and then
' hands the label and range to FormInit.Initialize. Key, focus and value events from numText are
' re-raised from this control with itself as sender. ValueChanged is re-raised only when the typed
' text lies within Minimum..Maximum.
Option Strict On
Namespace Library.FormControl.SylaRix
Public Class PsaNumeric
    Inherits System.Windows.Forms.UserControl

    '==============================='==============================
    '내부 변수 설정
    '==============================='==============================
    Public UseEnabled As Boolean 'enabled여부
    Public ItemCheck As Boolean
    Public CharacterType As Integer
    ''' <summary>
    ''' Passed as blnNecessary to InitializeWithLabel whenever FormatControl runs.
    ''' </summary>
    Public Necessary As Boolean

#Region " Windows フォーム デザイナで生成されたコード "

    '==============================='==============================
    'Constructor
    '==============================='==============================
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        myInit()

    End Sub

#End Region


    '==============================='==============================
    '사용자 초기 설정
    '==============================='==============================
    Private Sub myInit()

        '변수 초기화
        UseEnabled = True
        ItemCheck = True
        ' Necessary starts False, so FormatControl passes False unless a caller sets Necessary
        ' first.
        CharacterType = 1
        Necessary = False

        With Me
            ' Clears the caption so the label shows nothing until Label or FormatControl supplies
            ' text.
            .lblText.Text = ""
        End With

    End Sub

#Region " Property "

    '==============================='==============================
    'Minimum 속성
    '	Numeric Control의 Minimum을 설정한다.
    '==============================='==============================
    Public Property Minimum() As Decimal
        Get
            Minimum = numText.Minimum
        End Get
        Set(ByVal Value As Decimal)
            ' NumericUpDown keeps Minimum <= Maximum itself: a Minimum above the current Maximum
            ' raises Maximum to match.
            numText.Minimum = Value
        End Set
    End Property
    'Maximum 속성
    '	Numeric Control의 Maximum을 설정한다.
    '==============================='==============================
    Public Property Maximum() As Decimal
        Get
            Maximum = numText.Maximum
        End Get
        Set(ByVal Value As Decimal)
            numText.Maximum = Value
        End Set
    End Property
    '==============================='==============================
    'LabelResource 속성
    '	Label Resource를 설정한다.
    '	translator에서 사용한다.
    '==============================='==============================
    Public Property LabelResource() As String
        Get
            LabelResource = CStr(Me.Tag)
        End Get
        Set(ByVal Value As String)
            ' Stored on both this control's Tag and the label's Tag, so code reading either Tag
            ' sees the same resource key; the getter reads only this control's Tag.
            Me.Tag = Value
            lblText.Tag = Value
        End Set
    End Property
    '==============================='==============================
    'LabelRsize 속성
    '	Label의 Size을 설정한다.
    '==============================='==============================
    Public Property LabelSize() As System.Drawing.Size
        Get
            LabelSize = lblText.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            lblText.Size = Value
        End Set
    End Property
    '==============================='==============================
    'LabelAlign 속성
    '	Label의 TextAlign을 설정한다.
    '==============================='==============================
    Public Property LabelAlign() As ContentAlignment
        Get
            LabelAlign = lblText.TextAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            lblText.TextAlign = Value
        End Set
    End Property
    '==============================='==============================
    '
    '==============================='==============================
    Public ReadOnly Property LabelControl() As System.Windows.Forms.Label
        Get
            ' Returns the inner label itself, so callers can change settings that the wrapping
            ' properties do not cover.
            LabelControl = Me.lblText
        End Get
    End Property
    Public ReadOnly Property NumericControl() As System.Windows.Forms.NumericUpDown
        Get
            NumericControl = Me.numText
        End Get
    End Property
    Public Property Label() As String
        Get
            Label = Me.lblText.Text
        End Get
        Set(ByVal Value As String)
            Me.lblText.Text = Value
        End Set
    End Property

    '켸리터의 TextAlign 설정
    Public Property TextAlign() As HorizontalAlignment
        Get
            TextAlign = numText.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            numText.TextAlign = Value
        End Set
    End Property

    '업다운 버튼 설정
    Public Property UpDownAlign() As LeftRightAlignment
        Get
            UpDownAlign = numText.UpDownAlign
        End Get
        Set(ByVal Value As LeftRightAlignment)
            numText.UpDownAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the caption only when sLabelText is non-empty, then reapplies the current Maximum,
    ''' Minimum and Necessary through InitializeWithLabel, leaving the range as it was.
    ''' </summary>
    Public Sub FormatControl(ByVal iLabelWidth As Integer, ByVal iTextWidth As Integer, Optional ByVal sLabelText As String = "")

        'label 보이기
        If sLabelText <> "" Then
            Me.lblText.Text = sLabelText
        End If

        ' sLabelText is passed on even when empty, so FormInit.Initialize receives "" in that case
        ' while the If above leaves lblText.Text untouched.
        Call InitializeWithLabel(Me.Maximum, Me.Minimum, Me.Necessary, sLabelText)

    End Sub
#End Region

#Region " Method "
    Public Sub InitializeWithLabel( _
                                    ByVal decMaxValue As Decimal, _
                                    ByVal decMinValue As Decimal, _
                                    ByVal blnNecessary As Boolean, _
                                    ByVal strLabelText As String, _
                                    Optional ByVal lblNecessary As System.Windows.Forms.Label = Nothing _
                                    )

        ' Maximum is set before Minimum so a range that moves downward works: from 0..100 to
        ' -50..-10, Maximum = -10 pulls Minimum down to -10, then Minimum = -50 succeeds; a range
        ' moving upward, such as 200..300, also passes in this order.
        With Me.numText
            .Maximum = decMaxValue
            .Minimum = decMinValue
        End With

        ' FormInit.Initialize receives the label, not numText, together with the raw bounds and
        ' the optional necessary-marker label.
        Call FormInit.Initialize(lblText, decMaxValue, decMinValue, _
                                 blnNecessary, strLabelText, lblNecessary)

    End Sub

#End Region


#Region " Event "

    '==============================='==============================
    '
    '==============================='==============================
    Public Event KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Each handler re-raises numText's event with Me as sender, so subscribers see this composite
    ''' control instead of the inner NumericUpDown; these Public Event declarations hide the
    ''' inherited events of the same names.
    ''' </summary>
    Private Sub numText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numText.KeyDown
        RaiseEvent KeyDown(Me, e)
    End Sub
    Public Event KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Private Sub numText_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles numText.KeyPress
        RaiseEvent KeyPress(Me, e)
    End Sub
    Public Event KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Private Sub numText_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles numText.KeyUp
        RaiseEvent KeyUp(Me, e)
    End Sub
    '==============================='==============================
    '
    '==============================='==============================
    Public Event GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub numText_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numText.GotFocus
        RaiseEvent GotFocus(Me, e)
    End Sub
    Public Event LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub numText_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numText.LostFocus
        RaiseEvent LostFocus(Me, e)
    End Sub
    '==============================='==============================
    '
    '==============================='==============================
    Private Sub numText_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numText.ValueChanged

        Dim sValue As Decimal
        ' CDec converts the displayed text; text that cannot convert to Decimal makes it throw.
        sValue = CDec(numText.Text)
        ' Out-of-range text is written back as the nearest bound, and ValueChanged is not raised
        ' for it; e.g. with Maximum 100, text "150" becomes "100" and the handler exits.
        If sValue > numText.Maximum Then
            numText.Text = numText.Maximum.ToString
            Exit Sub
        End If

        If sValue < numText.Minimum Then
            numText.Text = numText.Minimum.ToString
            Exit Sub
        End If

        ' Reached only when the text lies within Minimum..Maximum, bounds included.
        RaiseEvent ValueChanged(Me, e)
    End Sub
    Public Event ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

#End Region

End Class
End Namespace
