' Holds a registered file stamp list as a single part, created by the field initializer so the
' property starts non-Nothing. Copy stores the list's own Copy in a new instance, and Equals
' returns the list's own Equals result.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' ファイルリストスタンプ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CFileListStamp
        '生情報：登録ファイルスタンプ
        Private myRegistFileStampList As New CRegistFileStampList

        ''' <summary>
        ''' 生情報：登録ファイルスタンプ設定 スタンプ設定リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                ' Assigning to the property name sets the getter's return value, the same as
                ' Return.
                RegistFileStampList = myRegistFileStampList
            End Get
            Set(ByVal value As CRegistFileStampList)
                myRegistFileStampList = value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            Dim objInfo As New CFileListStamp
            With objInfo
                ' The copy takes what the list's Copy returns, not the list reference held here.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
            End With
            ' Only the local parameter is cleared; the caller's reference is unaffected.
            objInfo = Nothing

            Equals = True
        End Function

    End Class
End Namespace
