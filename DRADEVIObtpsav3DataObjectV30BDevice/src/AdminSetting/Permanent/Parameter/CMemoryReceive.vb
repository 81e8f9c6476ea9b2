' Wraps a single ReceiveOn string, empty by default, with Copy for cloning and a typed Equals for
' comparison, written by XmlSerializer under the class's XmlType namespace.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' メモリ受信設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMemoryReceive
        ''' <summary>
        ''' Kept as raw text with no Boolean twin, so any string is accepted.
        ''' </summary>
        Private myReceiveOn As String = ""

        ' 受信起動
        Public Property ReceiveOn() As String
            Get
                Return myReceiveOn
            End Get
            Set(ByVal Value As String)
                myReceiveOn = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CMemoryReceive
            Dim objInfo As New CMemoryReceive

            With objInfo
                .ReceiveOn = Me.ReceiveOn
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMemoryReceive) As Boolean
            With objInfo

                ' This is the only field, so this check alone decides equality; two fresh
                ' instances are equal because both hold "".
                If Not ReceiveOn.Equals(.ReceiveOn) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
