' Holds the touch-and-print deletion setting as three strings: an On/Off switch, an interval
' choice and a free value. Enable is the serialized text and IsEnable is a Boolean view of it that
' XmlSerializer skips, so a change through either is seen by the other. Copy and Equals work field
' by field on the three strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CDeleteTouchAndPrint

#Region "Field"
        Private myEnable As String
        ''' <summary>
        ''' Interval is stored as given; nothing here checks it against the INTERVAL_ constants
        ''' below.
        ''' </summary>
        Private myInterval As String
        Private myAnyValue As String
#End Region

#Region "定数項目(コメント読み上げ)"
        ''' <summary>オン</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>オフ</summary>
        Public Const COMMON_OFF As String = "Off"

        '以下定数項目
        Public Const INTERVAL_DAY1 As String = "Day1"
        Public Const INTERVAL_DAY2 As String = "Day2"
        Public Const INTERVAL_DAY3 As String = "Day3"
        Public Const INTERVAL_DAY7 As String = "Day7"
        Public Const INTERVAL_DAY30 As String = "Day30"
        Public Const INTERVAL_ANYVALUE As String = "AnyValue"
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

        Public Property Interval() As String
            Set(ByVal Value As String)
                myInterval = Value
            End Set
            Get
                Return myInterval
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
            ' A fresh object has Enable = "Off" and an empty Interval and AnyValue, so IsEnable
            ' reads False and Equals meets no Nothing field.
            myEnable = COMMON_OFF
            myInterval = ""
            myAnyValue = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDeleteTouchAndPrint
            Dim objNew As New CDeleteTouchAndPrint

            With objNew
                .Enable = Me.Enable
                .Interval = Me.Interval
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
        Public Overloads Function Equals(ByVal objInfo As CDeleteTouchAndPrint) As Boolean
            With objInfo
                ' Comparison is ordinal and case-sensitive, so "on" and "On" count as different. A
                ' null objInfo or a Nothing field on this side throws NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Interval.Equals(.Interval) Then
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
                    ' False writes COMMON_OFF, the same "Off" text the constructor uses.
                    myEnable = COMMON_OFF
                End If
            End Set
            Get
                ' The getter rewrites a null or empty Enable to "Off" in the field itself, so
                ' merely reading IsEnable can change what Enable and Equals see afterwards.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" counts as enabled; "ON", "Day7" or any other value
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
