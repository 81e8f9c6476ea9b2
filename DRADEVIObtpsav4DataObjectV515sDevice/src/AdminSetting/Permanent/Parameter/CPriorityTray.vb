Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' プライオリティートレイ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPriorityTray
#Region "Member"
        ''' <summary>
        ''' コレクション内index　配列の位置
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' トレイID
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrayID As String = ""
#End Region
#Region "Properties"
        ''' <summary>
        ''' コレクション内index　配列の位置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' トレイID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPriorityTray
            ' Index and TrayID are both strings, so assigning them is a full copy.
            Dim objInfo As CPriorityTray = New CPriorityTray
            With objInfo
                .Index = Me.Index
                .TrayID = Me.TrayID
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同値判定結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPriorityTray) As Boolean
            ' Index takes part in equality, so the same TrayID at another position counts as a
            ' different entry. Both values compare ordinally. objInfo must not be Nothing.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not TrayID.Equals(.TrayID) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
