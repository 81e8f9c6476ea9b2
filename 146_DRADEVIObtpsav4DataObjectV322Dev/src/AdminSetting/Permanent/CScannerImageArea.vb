' Holds the scanner image-area settings: three text values (AutoOuterErase, RepeatAdjust,
' AdfOuterErase) and an AutoErase object. Copy assigns the strings directly and takes AutoErase
' from its own Copy. Equals compares the four members in declaration order and returns False at
' the first mismatch.
Option Strict On
Option Explicit On


Namespace AdminSetting.Permanent
Public Class CScannerImageArea

    '####################################################################################
    '#
    '#  機能   : Storage Data Administration 管理者設定情報 スキャンに関する情報
    '#           
    '#  備考   : 宣言 : Public Class CScannerImageArea : End Class
    '#
    '#  修正履歴 : 2011.02.07 2011春モデル Ver 21.2.0
    '#           : 
    '#           : 
    '#           :
    '####################################################################################

    Private myAutoOuterErase As String = ""
    ''' <summary>
    ''' The only object member. It starts as a new instance so Copy and Equals can call into it on a
    ''' fresh object.
    ''' </summary>
    Private myAutoErase As New Parameter.CAutoErase
    ''' <summary>
    ''' The string members default to the empty string, not Nothing. Equals calls String.Equals on
    ''' them, so setting one to Nothing makes Equals throw NullReferenceException.
    ''' </summary>
    Private myRepeatAdjust As String = ""
    Private myAdfOuterErase As String = ""

    ' --------------------------------
    ' プロパティー
    ' --------------------------------


    Public Property AutoOuterErase() As String
        Get
            Return myAutoOuterErase
        End Get
        Set(ByVal Value As String)
            Me.myAutoOuterErase = Value
        End Set
    End Property

    Public Property AutoErase() As Parameter.CAutoErase
        Get
            Return myAutoErase
        End Get
        Set(ByVal Value As Parameter.CAutoErase)
            Me.myAutoErase = Value
        End Set
    End Property

    Public Property RepeatAdjust() As String
        Get
            Return myRepeatAdjust
        End Get
        Set(ByVal Value As String)
            Me.myRepeatAdjust = Value
        End Set
    End Property

    Public Property AdfOuterErase() As String
        Get
            Return myAdfOuterErase
        End Get
        Set(ByVal Value As String)
            Me.myAdfOuterErase = Value
        End Set
    End Property

    ' --------------------------------------------------
    ' クローン　コピー
    ' --------------------------------------------------
    Public Function Copy() As CScannerImageArea
        Dim info As New CScannerImageArea

        With info
            .AutoOuterErase = Me.AutoOuterErase
            .AutoErase = Me.AutoErase.Copy
            .RepeatAdjust = Me.RepeatAdjust
            .AdfOuterErase = Me.AdfOuterErase
        End With

        Return info

    End Function

    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) _
    As Boolean

        ' info is used without a check, so a Nothing argument throws. The string comparisons are
        ' ordinal and case-sensitive, so Off and off count as different.
        Dim info As CScannerImageArea = objInfo

        If Me.AutoOuterErase.Equals(info.AutoOuterErase) = False Then Return False
        If Me.AutoErase.Equals(info.AutoErase) = False Then Return False
        If Me.RepeatAdjust.Equals(info.RepeatAdjust) = False Then Return False
        If Me.AdfOuterErase.Equals(info.AdfOuterErase) = False Then Return False

        Return True

    End Function
End Class
End Namespace
