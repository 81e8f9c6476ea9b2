' Holds an output tray's auto setting and tray ID as two strings, serialized by XmlSerializer
' under the DataObjectV30B.Device.Address.Parameter namespace. The constructor sets both to empty
' strings. Copy builds a fresh instance carrying the same two values. Equals compares them field
' by field with case-sensitive String.Equals.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COutputTrayInfo

        ''' <summary>
        ''' AutoInfo
        ''' </summary>
        Private myAuto As String
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayID
        ''' </summary>
        Private myOutputTrayID As String
        Public Property OutputTrayID() As String
            Get
                Return myOutputTrayID
            End Get
            Set(ByVal Value As String)
                myOutputTrayID = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Both fields start as empty strings rather than Nothing, so Equals can call
            ' String.Equals on them directly. XmlSerializer runs this constructor before reading
            ' the XML, so a value absent from the XML stays empty.
            myAuto = ""
            myOutputTrayID = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As COutputTrayInfo
            Dim obj As New COutputTrayInfo
            With obj
                .AutoInfo = AutoInfo
                .OutputTrayID = OutputTrayID
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayInfo) As Boolean
            ' A Nothing argument raises NullReferenceException at the first member access, as does
            ' a Nothing field on this instance. Text must match exactly, so "Auto" and "auto"
            ' differ.
            With objInfo
                If Not AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not OutputTrayID.Equals(.OutputTrayID) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
