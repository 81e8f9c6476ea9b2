' Holds two string settings, AutoInfo and OverWrite, both starting empty. Copy shares the
' immutable strings, and Equals compares them ordinally and case-sensitively.
Namespace Common
Public Class CCommonCreateCondition
    Private myAuto As String
    Private myOverWrite As String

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

#Region "初期化メソッド"
    Public Sub New()
        myAuto = ""
        myOverWrite = ""
    End Sub
#End Region

#Region "データ複製用メソッド"
    Public Function Copy() As CCommonCreateCondition
        Dim objInfo As New CCommonCreateCondition
        With objInfo
            .AutoInfo = Me.AutoInfo
            .OverWrite = Me.OverWrite
        End With
        Return objInfo
    End Function
    ''' <summary>
    ''' Checks AutoInfo and then OverWrite, returning False at the first mismatch. objInfo must not
    ''' be Nothing, and the strings on this side must not have been set to Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
        With objInfo
            If Me.AutoInfo.Equals(.AutoInfo) = False Then Return False
            If Me.OverWrite.Equals(.OverWrite) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
