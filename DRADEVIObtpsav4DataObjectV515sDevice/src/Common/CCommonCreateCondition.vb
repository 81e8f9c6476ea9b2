' Holds two text settings, AutoInfo and OverWrite, which start empty and are copied and compared
' as plain strings.
Namespace Common
    Public Class CCommonCreateCondition
        Private myAuto As String = ""
        Private myOverWrite As String = ""


        ''' <summary>
        ''' The AutoInfo property reads and writes the field myAuto, so the two names differ.
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property


        Public Sub New()

        End Sub

        Public Function Copy() As CCommonCreateCondition
            Dim setData As New CCommonCreateCondition
            With setData
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite
            End With
            Return setData

        End Function

        ''' <summary>
        ''' Both values are compared ordinally and case-sensitively. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                If AutoInfo.Equals(.AutoInfo) = False Then Return False
                If OverWrite.Equals(.OverWrite) = False Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
