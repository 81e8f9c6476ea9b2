' Holds the box-document deletion setting as three strings: an On/Off switch, a lifetime choice
' and a free value. Enable is the text that gets serialized. IsEnable is a Boolean view over the
' same field that XmlSerializer skips, so a change through either one is seen by the other. Copy
' and Equals work field by field on the three strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CDeleteBoxDocument

#Region "Field"
        Private myEnable As String
        ''' <summary>
        ''' Nothing in this class checks LifeTime against the LIFETIME_ constants below; any text is
        ''' stored and compared as given.
        ''' </summary>
        Private myLifeTime As String
        Private myAnyValue As String
#End Region

#Region "定数項目(コメント読み上げ)"
        ''' <summary>オン</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>オフ</summary>
        Public Const COMMON_OFF As String = "Off"

        '以下定数項目
        Public Const LIFETIME_OFF As String = "Off"
        Public Const LIFETIME_DAY1 As String = "Day1"
        Public Const LIFETIME_DAY2 As String = "Day2"
        Public Const LIFETIME_DAY3 As String = "Day3"
        Public Const LIFETIME_DAY7 As String = "Day7"
        Public Const LIFETIME_DAY30 As String = "Day30"
        Public Const LIFETIME_ANYVALUE As String = "AnyValue"
#End Region

#Region "Property"
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property LifeTime() As String
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
            Get
                Return myLifeTime
            End Get
        End Property

        Public Property AnyValue() As String
            Set(ByVal Value As String)
                myAnyValue = Value
            End Set
            Get
                Return myAnyValue
            End Get
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' Enable starts as LIFETIME_OFF, whose text "Off" is the same as COMMON_OFF, so a
            ' fresh object reads IsEnable as False.
            myEnable = LIFETIME_OFF
            myLifeTime = ""
            myAnyValue = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDeleteBoxDocument
            Dim objNew As New CDeleteBoxDocument

            With objNew
                .Enable = Me.Enable
                .LifeTime = Me.LifeTime
                .AnyValue = Me.AnyValue
            End With

            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeleteBoxDocument) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive, so "on" and "On" count as different. A
                ' null objInfo or a Nothing field on this side throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.LifeTime.Equals(.LifeTime) Then
                    Return False
                End If
                If Not Me.AnyValue.Equals(.AnyValue) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Function"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the serialized form, so only the Enable text is
        ''' written and read back.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    ' False writes LIFETIME_OFF, the same "Off" text the constructor uses.
                    myEnable = LIFETIME_OFF
                End If
            End Set
            Get
                ' The getter rewrites a null or empty Enable to "Off" in the field itself, so
                ' merely reading IsEnable can change what Enable and Equals see afterwards.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = LIFETIME_OFF
                End If
                ' Only the exact text "On" counts as enabled; "ON", "Day1" or any other value
                ' reads as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
