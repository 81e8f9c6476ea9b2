' Has no fields, so it serializes as an empty element. Copy returns a new blank instance and
' Equals compares nothing.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COverlay

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As COverlay
            Dim obj As New COverlay
            With obj
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As COverlay) As Boolean
            With objInfo
            End With
            ' No field is examined before this line, so any two instances compare equal.
            Return True
        End Function
    End Class
End Namespace
