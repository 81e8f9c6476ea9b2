' Models a fault element under XML root name Fault; the constructor builds detail and its Result,
' so a new instance exposes detail.Result without null checks.
Namespace Data
    ''' <summary>
    ''' Detail情報を取得する
    ''' </summary>
    Public Class CDetail

        Public Result As CResult

        Public Sub New()
            Result = New CResult
        End Sub

    End Class

    ''' <summary>
    ''' Fault要素にアクセスする
    ''' </summary>
    <Xml.Serialization.XmlRoot("Fault")> _
    Public Class CFault

        Public faultcode As String
        Public faultstring As String
        Public detail As CDetail

        Public Sub New()
            detail = New CDetail
        End Sub

    End Class

End Namespace
