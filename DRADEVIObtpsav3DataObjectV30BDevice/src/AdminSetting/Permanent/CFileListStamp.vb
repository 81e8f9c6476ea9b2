' Wraps the registered file-stamp list so it can be serialized as a permanent setting. Copy and
' Equals hand the work to the list's own Copy and Equals.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
        Public Class CFileListStamp

        ''' <summary>
        ''' 登録ファイルスタンプリスト([CRegistFileStampList])を返します。
        ''' </summary>
        ''' <value>登録ファイルスタンプリスト([CRegistFileStampList])</value>
        ''' <returns>登録ファイルスタンプリスト([CRegistFileStampList])</returns>
        ''' <remarks></remarks>
        Private myRegistFileStampList As New Parameter.CRegistFileStampList
        ''' <summary>
        ''' Set is declared before Get here, which makes no difference to behaviour or to
        ''' XmlSerializer. The backing list starts as a new object. If Nothing is assigned, Copy and
        ''' Equals throw NullReferenceException.
        ''' </summary>
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Set(ByVal value As Parameter.CRegistFileStampList)
                Me.myRegistFileStampList = value
            End Set
            Get
                Return Me.myRegistFileStampList
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
        End Sub


        ''' <summary>
        ''' CFileListStamp情報をコピーします
        ''' </summary>
        ''' <returns>CFileListStamp</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp

            Dim objInfo_new As New CFileListStamp

            With objInfo_new
                .RegistFileStampList = Me.RegistFileStampList.Copy

            End With

            Return objInfo_new
        End Function

        ''' <summary>
        ''' CFileListStampクラスの値を比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The outcome is exactly the list's own Equals
                ' result.
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class
End Namespace
