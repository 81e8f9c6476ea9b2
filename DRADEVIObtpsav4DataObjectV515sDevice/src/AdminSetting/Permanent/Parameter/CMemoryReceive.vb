' Holds one text setting, ReceiveOn, with a copy method and an exact comparison; the setter stores
' any string unchecked.
Namespace AdminSetting.Permanent.Parameter
    Public Class CMemoryReceive

        Private myReceiveOn As String

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property ReceiveOn() As String
            Get
                Return myReceiveOn
            End Get
            Set(ByVal value As String)
                myReceiveOn = value
            End Set
        End Property

        Public Sub New()
            ' Starts as an empty string rather than null, so Equals can call ReceiveOn.Equals on a
            ' fresh instance without throwing.
            myReceiveOn = ""
        End Sub

        Public Function Copy() As CMemoryReceive
            Dim objCopyDest As New CMemoryReceive

            With objCopyDest
                .ReceiveOn = Me.ReceiveOn
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMemoryReceive) As Boolean
            With objInfo
                ' Ordinal, case-sensitive match: "On" and "on" count as different, and a null
                ' objInfo throws instead of returning False.
                If Me.ReceiveOn.Equals(.ReceiveOn) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
