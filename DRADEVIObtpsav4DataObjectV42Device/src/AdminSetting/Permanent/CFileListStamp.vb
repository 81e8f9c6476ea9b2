' Wraps a registered file stamp list in one property so that it can be copied and compared as a
' unit. Copy and Equals pass straight through to the list's own methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CFileListStamp
#Region "メンバー"
        Private myRegistFileStampList As CRegistFileStampList

#End Region

#Region "Public"

#Region "Property"

        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property

#End Region

#End Region

#Region "コンストラクタ"

        Public Sub New()

            ' Starting with a new list object keeps Copy and Equals from hitting Nothing on a
            ' freshly built instance.
            myRegistFileStampList = New CRegistFileStampList

        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CFileListStamp

            Dim objInfo As New CFileListStamp
            With objInfo
                .RegistFileStampList = Me.RegistFileStampList.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            With objInfo
                ' Reading the list from objInfo throws if objInfo is Nothing. Otherwise the answer
                ' is exactly what the list's Equals returns.
                If Not Me.RegistFileStampList.Equals(.RegistFileStampList) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
