' Wraps the tray setting collection in a single property, with Copy and Equals passing straight
' through to the collection's own Copy and Equals.
Namespace AdminSetting.Permanent
    '''----------------------------------------------------------------------------
    ''' <summary>
    '''    給紙トレイ設定クラス </summary>
    ''' <remarks></remarks>
    '''----------------------------------------------------------------------------
    Public Class CPaperFeedTray

#Region "  Class                       "
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it; if Nothing is assigned,
        ''' both methods throw.
        ''' </summary>
        Private myTraySettingList As Parameter.CTraySettingCollection = New Parameter.CTraySettingCollection
        ''' <summary>設定一覧 </summary>
        Public Property TraySettingList() As Parameter.CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As Parameter.CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property
        ''' <summary> デフォルトコンストラクタ</summary>
        Public Sub New()
            'NONE
        End Sub

#End Region

#Region "  Commandクラス常駐メソッド                      "

        Public Function Copy() As CPaperFeedTray

            Dim objCopy As New CPaperFeedTray
            With objCopy
                ' The new instance's default collection is replaced by whatever the collection's
                ' Copy returns.
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' The result is whatever the collection's Equals reports for the two lists; objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean

            With objInfo
                If Me.TraySettingList.Equals(.TraySettingList) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
