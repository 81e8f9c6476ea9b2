' Holds the auto power-off setting for XML serialization as an On/Off string plus a time value.
' Enable carries the raw text, and IsEnable reads and writes it through the two constants, turning
' a missing value into Off. Copy and Equals duplicate and compare both parts, delegating the time
' to its own Copy and Equals.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' 自動電源OFFの結果クラスを表します。
''' </summary>
''' <remarks></remarks>
<XmlType(TypeName:="AutoPowerOff")> _
Public Class CAutoPowerOff

#Region "定数"

	''' <summary>
	''' 共通的な値 : ON
	''' </summary>
	Public Const COMMON_ON As String = "On"

	''' <summary>
	''' 共通的な値 : OFF
	''' </summary>
	Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ変数"

    ''' <summary>
    ''' Starts as Off, so a new instance reads as disabled through IsEnable.
    ''' </summary>
    Private myEnable As String = COMMON_OFF
    Private myTime As New CTimeValue

#End Region

#Region "プロパティ"

    ''' <summary>オートオフタイマー利用の有無を取得・設定します</summary>
    ''' <value>利用する場合Enabled指定の値</value>
	''' <returns>利用する場合Enabled指定の値</returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>時刻を扱うクラスを取得・設定します</summary>
    ''' <value>時刻を扱うインスタンス</value>
	''' <returns>時刻を扱うインスタンス</returns>
    ''' <remarks></remarks>
    Public Property Time() As CTimeValue
        Get
            Return Me.myTime
        End Get
        Set(ByVal Value As CTimeValue)
            Me.myTime = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

	''' <summary>コンストラクタ処理</summary>
	''' <remarks></remarks>
	Public Sub New()
	End Sub

#End Region

#Region "public Function"

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns> インスタンスの複製 </returns>
	''' <remarks></remarks>
    Public Function Copy() As CAutoPowerOff

        Dim objNew As New CAutoPowerOff
        With objNew
            .Enable = Me.Enable
            ' The time is passed through its own Copy rather than shared, so Time must not be
            ' Nothing.
            .Time = Me.Time.Copy
        End With

        Return objNew

    End Function

    ''' <summary>
    '''   同じ値を保持しているか評価します。 
    ''' </summary>
    ''' <param name="objInfo"> 評価対象のインスタンス </param>
    ''' <returns>
    '''   true : 同じ値を保持している 
    '''   false: 保持している値が異なる
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAutoPowerOff) As Boolean

        ' Enable is checked first with an ordinal, case-sensitive compare, so "On" and "on"
        ' differ; True is returned only when both Enable and Time match.
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Time.Equals(.Time) = False Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

    ''' <summary>
    ''' 自動電源オフ機能が使用可能かどうか（オフ１分前警告設定がOn or Off）を取得または設定します
    ''' </summary>
    ''' <value>On: 警告する</value>
    ''' <returns>Off: 警告しない</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Reading has a side effect: Nothing or an empty string is rewritten to Off in the
            ' field, so after IsEnable is read the Enable property also returns "Off".
            If myEnable Is Nothing OrElse myEnable = String.Empty Then
                myEnable = COMMON_OFF
            End If

            ' Only the exact text "On" counts as enabled; "on", "True" or anything else reads as
            ' False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            ' Writes only the two constants, so a value set this way always reads back unchanged
            ' through IsEnable.
            If value = True Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
