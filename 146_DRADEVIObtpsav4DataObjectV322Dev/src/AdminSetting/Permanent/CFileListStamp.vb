' Wraps the registered stamp list so it can be cloned and compared as one object. Copy and Equals
' simply hand off to the list's own Copy and Equals.
Namespace AdminSetting.Permanent
''' <summary>
''' CFileListStampの概要の説明です
''' </summary>
Public Class CFileListStamp
#Region "Member"
    Private myRegistFileStampList As New Parameter.CRegistFileStampList
#End Region

#Region "Property"
    ''' <summary>登録済押印リスト</summary>
    Public Property RegistFileStampList() As Parameter.CRegistFileStampList
        Get
            Return myRegistFileStampList
        End Get
        Set(ByVal Value As Parameter.CRegistFileStampList)
            ' Keeps the reference as given. It must stay non-Nothing for Copy and Equals to run.
            myRegistFileStampList = Value
        End Set
    End Property
#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CFileListStampオブジェクト</returns>
    Public Function Copy() As CFileListStamp
        Dim objInfo As New CFileListStamp
        With objInfo
            ' The clone receives the list's own Copy instead of this instance's reference.
            .RegistFileStampList = Me.RegistFileStampList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCFileListStampオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
        With objInfo
            If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                Return False
            End If
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
