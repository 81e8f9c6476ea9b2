' Holds a text input control as five strings: the entered value, its display type, its keyboard
' type, and the minimum and maximum input counts. Copy duplicates the five strings into a new
' instance, and Equals compares them in order as exact, case-sensitive text.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
	''' 任意の文字列を入力
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CStringInputControl
		''' <summary>設定値</summary>
        Private myValue As String
		''' <summary>表示タイプ</summary>
        Private myDisplayType As String
		''' <summary>キーボードタイプ</summary>
        Private myKeyBoardType As String
		''' <summary>最小入力数</summary>
        Private myMin As String
		''' <summary>最大入力数</summary>
        Private myMax As String

        ''' <summary>設定値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>表示タイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property

        ''' <summary>キーボードタイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal Value As String)
                myKeyBoardType = Value
            End Set
        End Property

        ''' <summary>最小入力数</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Min() As String
            Get
                ' Min and Max are text, so Equals treats "5" and "05" as different. The class does
                ' not itself compare Value with these limits.
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property

        ''' <summary>最大入力数</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts empty rather than Nothing, so Equals works on a fresh instance.
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStringInputControl
            Dim result As New CStringInputControl
            With result
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStringInputControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and a field set to Nothing on this side throws when
                ' its Equals is called.
                If (Not Me.Value.Equals(.Value)) Then Return False
                If (Not Me.DisplayType.Equals(.DisplayType)) Then Return False
                If (Not Me.KeyBoardType.Equals(.KeyBoardType)) Then Return False
                If (Not Me.Min.Equals(.Min)) Then Return False
                If (Not Me.Max.Equals(.Max)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
