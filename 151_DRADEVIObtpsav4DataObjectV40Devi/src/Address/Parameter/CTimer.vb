Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Timer
    ''' </summary>
    <XmlType(TypeName:="Timer")> _
    Public Class CTimer

#Region "フィールド"
        Private myEnable As String
        ''' <summary>
        ''' The constructor creates it. Copy, Equals and SetDefault call into it without a Nothing
        ''' check.
        ''' </summary>
        Private myTimeAccessValue As CTimeAccessValue
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' TimeAccessValue
        ''' </summary>
        Public Property TimeAccessValue() As CTimeAccessValue
            Get
                Return myTimeAccessValue
            End Get
            Set(ByVal Value As CTimeAccessValue)
                myTimeAccessValue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myTimeAccessValue = New CTimeAccessValue
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CTimer
            Dim objCopy As New CTimer

            With objCopy
                .Enable = Me.Enable
                ' A separate TimeAccessValue is made, so changing the copy's time leaves this one
                ' untouched.
                .TimeAccessValue = Me.TimeAccessValue.Copy()
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTimer) As Boolean
            With objInfo
                If Not Me.IsEnable.Equals(.IsEnable) Then Return False
                If Me.TimeAccessValue.Equals(.TimeAccessValue) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            ' After this call Enable holds "False", which IsEnable reads as False.
            myEnable = CStr(False)
            ' The existing TimeAccessValue is reset in place, not replaced.
            myTimeAccessValue.SetDefault()
        End Sub
#End Region

#Region "アクセサプロパティ"
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Empty text reads as False; other text that is not a Boolean or a number throws.
                If String.IsNullOrEmpty(myEnable) Then Return False
                Return CType(myEnable, Boolean)
            End Get

            Set(ByVal value As Boolean)
                myEnable = CType(value, String)
            End Set
        End Property
#End Region

    End Class
End Namespace
