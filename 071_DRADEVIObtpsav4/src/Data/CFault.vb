' Models a fault reply for XML serialization under the root element Fault. It holds a code, the
' message text and a detail that is created at construction.
Option Explicit On

Imports System.Xml.Serialization

Namespace Data

    ''' <summary>
    ''' エラー情報を格納するクラス（XMLシリアライズ対象）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlRoot("Fault")>
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        Public detail As CDetail

        Public Sub New()
            detail = New CDetail
        End Sub
    End Class

End Namespace
