' Holds two string delete flags, DeleteAll and DeleteNo, that start empty. They are copied by
' reference, since strings are immutable, and compared ordinally.
Namespace Common
Public Class CCommonDeleteFlg
    Private myDeleteAll As String
    Private myDeleteNo As String

    Public Property DeleteAll() As String
        Get
            Return myDeleteAll
        End Get
        Set(ByVal Value As String)
            myDeleteAll = Value
        End Set
    End Property

    Public Property DeleteNo() As String
        Get
            Return myDeleteNo
        End Get
        Set(ByVal Value As String)
            myDeleteNo = Value
        End Set
    End Property

#Region "初期化メソッド"
    Public Sub New()
        myDeleteAll = ""
        myDeleteNo = ""
    End Sub
#End Region

#Region "データ複製用メソッド"
    Public Function Copy() As CCommonDeleteFlg
        Dim objInfo As New CCommonDeleteFlg
        With objInfo
            .DeleteAll = Me.DeleteAll
            .DeleteNo = Me.DeleteNo
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first differing flag. A Nothing value in objInfo only gives False,
    ''' while Nothing as objInfo or on this side raises NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
        With objInfo
            If Me.DeleteAll.Equals(.DeleteAll) = False Then Return False
            If Me.DeleteNo.Equals(.DeleteNo) = False Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
