' Holds a single string, ReceiveOn, for a memory-receive setting. It starts as an empty string;
' Copy produces a new instance holding the same text, and a typed Equals compares it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMemoryReceive
        Private myReceiveOn As String
        Public Property ReceiveOn() As String
            Get
                Return myReceiveOn
            End Get
            Set(ByVal Value As String)
                myReceiveOn = Value
            End Set
        End Property
        Public Sub New()
            myReceiveOn = ""
        End Sub
        Public Function Copy() As CMemoryReceive
            Dim objInfo As New CMemoryReceive
            With objInfo
                .ReceiveOn = ReceiveOn
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' String.Equals makes the check ordinal and case-sensitive. The call starts on this
        ''' instance's ReceiveOn, which the constructor's empty-string default keeps non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMemoryReceive) As Boolean
            With objInfo
                If Not ReceiveOn.Equals(.ReceiveOn) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
