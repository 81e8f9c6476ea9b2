' Holds an auto-reset setting as three strings: an enable flag, a default value and a time. The
' constructor fills them with "False", empty text and empty text. Copy moves all three into a new
' instance, and Equals compares them in order, returning at the first difference. None of the
' values is parsed, so the time is compared only as text.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common


Namespace AdminSetting.Permanent.Parameter
    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSystemAutoReset                                                         *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSystemAutoReset
#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Default
        ''' </summary>
        Private myDefault As String
        ''' <summary>
        ''' Time
        ''' </summary>
        Private myTime As String
#End Region

#Region "プロパティ"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Default</summary>
        Public Property DefaultInfo() As String
            Get
                ' The field myDefault is exposed as DefaultInfo, so XML serialization writes it
                ' under that name.
                Return myDefault
            End Get
            Set(ByVal Value As String)
                myDefault = Value
            End Set
        End Property
        ''' <summary>Time</summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The starting values are never Nothing, which Equals relies on when it calls
            ' String.Equals on each field of a new instance.
            myEnable = "False"
            myDefault = ""
            myTime = ""
        End Sub

        ''' <summary>
        ''' クラスCSystemAutoResetのコピー処理
        ''' </summary>
        ''' <returns>クラスCSystemAutoReset</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemAutoReset
            ' The copy is a separate object carrying the same three strings.
            Dim objInfo As New CSystemAutoReset

            With objInfo
                .Enable = Me.Enable
                .DefaultInfo = Me.DefaultInfo
                .Time = Me.Time
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">クラスCSystemAutoReset</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean
            ' objInfo must not be Nothing. Each check is ordinal and stops at the first field that
            ' differs.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.DefaultInfo.Equals(.DefaultInfo) = False Then
                    Return False
                End If

                ' The time is compared as text, so "9:00" and "09:00" count as different.
                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
