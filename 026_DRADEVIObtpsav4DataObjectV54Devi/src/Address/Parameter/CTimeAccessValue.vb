Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' TimeAccessValue
    ''' </summary>
    <XmlType(TypeName:="TimeAccessValue")> _
    Public Class CTimeAccessValue

#Region "フィールド"
        ''' <summary>
        ''' Kept as text and not checked as a number, so "0" and "00" differ in Equals.
        ''' </summary>
        Private myHour As String
        Private myMinute As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Hour
        ''' </summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property

        ''' <summary>
        ''' Minute
        ''' </summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Same values as SetDefault. Keep the two in step.
            myHour = "0"
            myMinute = "0"
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        Public Function Copy() As CTimeAccessValue
            Dim objCopy As New CTimeAccessValue

            With objCopy
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean
            With objInfo
                If Me.Hour.Equals(.Hour) = False Then Return False
                If Me.Minute.Equals(.Minute) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myHour = "0"
            myMinute = "0"
        End Sub
#End Region

    End Class
End Namespace
