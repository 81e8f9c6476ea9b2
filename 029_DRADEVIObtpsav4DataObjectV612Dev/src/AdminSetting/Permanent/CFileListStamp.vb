' Wraps the list of registered document-name stamps in one settings object. Copy takes the list
' from its own Copy, and Equals passes the comparison to the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CFileListStamp
#Region "メンバ変数"
        ''' <summary>
        ''' 登録原稿名スタンプ
        ''' </summary>
        Private myRegistFileStampList As New CRegistFileStampList
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' 登録原稿名スタンプ
        ''' </summary>
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                ' Returns the list object itself, so changes through it affect this setting.
                Return myRegistFileStampList
            End Get
            Set(value As CRegistFileStampList)
                myRegistFileStampList = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            Dim Obj As New CFileListStamp
            With Obj
                ' The list is duplicated through its own Copy rather than shared by reference.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            ' objInfo and this object's list must not be Nothing, because Equals is called on the
            ' list.
            With objInfo
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
