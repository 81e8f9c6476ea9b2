' Wraps a single registered file-stamp list so that the list can be copied and compared as one
' setting. The constructor creates a new list, Copy replaces the fresh instance's list with the
' list's own Copy, and Equals hands the comparison to the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' 登録ファイルスタンプ情報

    Public Class CFileListStamp

#Region "Property(Native)"
        Private myRegistFileStampList As CRegistFileStampList
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal value As CRegistFileStampList)
                myRegistFileStampList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' コンストラクタ.
        Public Sub New()
            RegistFileStampList = New CRegistFileStampList
        End Sub

        ''' オブジェクト複製
        Public Function Copy() As CFileListStamp

            ' The list created by this constructor call is discarded in favour of the copy.
            Dim objNew As CFileListStamp = New CFileListStamp
            With objNew
                .RegistFileStampList = RegistFileStampList.Copy
            End With
            Return objNew

        End Function

        ''' 等価比較
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            ' Needs a non-Nothing argument and a non-Nothing list on this instance. The result is
            ' whatever the list's Equals returns for the other list.
            With objInfo
                'デバイス設定
                If Not RegistFileStampList.Equals(.RegistFileStampList) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
