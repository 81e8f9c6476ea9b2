' Wraps the tray setting collection for the paper feed trays, with Copy and Equals handing all the
' work to the collection's own Copy and Equals.
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 給紙用トレイ
    ''' </summary>
    Public Class CPaperFeedTray

#Region " Generic Functions "

        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CPaperFeedTray
            Dim objInfo As New CPaperFeedTray()
            With objInfo

                ' Replaces the collection created by the field initializer with whatever the
                ' source collection's Copy returns.
                .TraySettingList = Me.TraySettingList.Copy

            End With
            Return objInfo
        End Function

        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' Throws NullReferenceException if objInfo is Nothing; otherwise the result is
                ' whatever the collection's Equals reports.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' トレイ設定一覧
        ''' </summary>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Set(ByVal value As Parameter.CTraySettingCollection)
                myTraySettingList = value
            End Set
            Get
                Return myTraySettingList
            End Get
        End Property
        ''' <summary>
        ''' Initialized inline, so every new instance has a collection without needing a
        ''' constructor.
        ''' </summary>
        Private myTraySettingList As New Parameter.CTraySettingCollection

#End Region

    End Class
End Namespace
