' Holds a single On/Off switch, stored as the serialized text Enable and exposed as the Boolean
' IsEnable, which XML serialization skips. New and reset objects start at "Off".
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>同種印刷</summary>
    ''' <remarks></remarks>
    <XmlType("WithPrint")> Public Class CWithPrint
        Private myEnable As String

#Region "定数の定義"
        ''' <summary>Onoff項目（無効のとき）</summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>Onoff項目（有効のとき）</summary>
        ''' <remarks></remarks>
        Public Const ComOnOffEnabledOn As String = "On"
#End Region
#Region "プロパティ"
        ''' <summary>文字列項目 </summary>
        ''' <remarks>ComOnOffEnabledXXXX</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Uses the Off constant so that a new object reads False through IsEnable.
            Enable = ComOnOffEnabledOff
        End Sub
#End Region
#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            Dim obj As New CWithPrint

            With obj
                .Enable = Me.Enable
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            With objInfo
                ' Compares the stored text, not IsEnable: "Off" and "" both read as False through
                ' IsEnable, yet they are unequal here. Neither Enable may be Nothing, and neither
                ' may the argument.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

#End Region
#Region "初期化メソッド"
        ''' <summary>
        ''' 項目に初期値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            Enable = ComOnOffEnabledOff
        End Sub
#End Region
#Region "公開関数"
        ''' <summary>有効/無効</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" reads as True. "Off", an empty string or any other
                ' value reads as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two constants, so any Boolean assignment leaves the text as
                ' exactly "On" or "Off".
                If Value Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
