''' ************************************************************************************************
''' <summary>
'''		認証情報を表します。
''' </summary>
''' <remarks>
''' <para>Created   2011/02/18</para>
''' </remarks>
''' ************************************************************************************************
<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV521.Device")> _
Public Class CAuthentication

#Region "Field"


#End Region

#Region "Property"

    ''' *******************************************************************************
    ''' <summary>
    ''' 	ユーザー認証の設定を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定するユーザー認証の設定
    ''' </value>
    ''' <returns>
    '''		ユーザー認証の設定
    ''' </returns>
    ''' *******************************************************************************
    Public Property AuthSetting() As UserAuth.CAuthSetting

    ''' *******************************************************************************
    ''' <summary>
    ''' 	ユーザー一覧を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定するユーザー一覧
    ''' </value>
    ''' <returns>
    '''		ユーザー一覧
    ''' </returns>
    ''' *******************************************************************************
    Public Property UserCollection() As UserAuth.CUserInfoCollection

    ''' *******************************************************************************
    ''' <summary>
    ''' 	認証装置のトラックデータの一覧を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定するトラックデータの一覧
    ''' </value>
    ''' <returns>
    '''		トラックデータの一覧
    ''' </returns>
    ''' *******************************************************************************
    Public Property TrackCollection() As UserAuth.CTrackInfoCollection

    ''' *******************************************************************************
    ''' <summary>
    ''' 	認証に関わる各種機能の設定状況を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		設定する、認証に関わる各種機能の設定状況
    ''' </value>
    ''' <returns>
    '''		認証に関わる各種機能の設定状況
    ''' </returns>
    ''' *******************************************************************************
    Public Property AuthCapability() As UserAuth.CAuthCapability


    ''' *******************************************************************************
    ''' <summary>
    ''' 	Group Manage Server情報を取得または設定します。
    ''' </summary>
    ''' <value>
    '''		Group Manage Server情報
    ''' </value>
    ''' <returns>
    '''		Group Manage Server情報
    ''' </returns>
    ''' *******************************************************************************
    Public Property MiddleServerInf() As UserAuth.CMiddleServerInf


    ''' *******************************************************************************
    ''' <summary>
    ''' 	Access control custom pattern settingを取得または設定します。
    ''' </summary>
    ''' <value>
    '''		Access control custom pattern setting
    ''' </value>
    ''' <returns>
    '''		Access control custom pattern setting
    ''' </returns>
    ''' *******************************************************************************
    Public Property AuthCustomPatternSetting() As UserAuth.CAuthCustomPatternSetting

#End Region

#Region "Constuctor"
    ''' ****************************************************************************************
    ''' <summary>
    '''     コンストラクタ（<see cref="CAuthentication"/> 初期化）
    ''' </summary>
    ''' ****************************************************************************************
    Public Sub New()
        ' All six members start as fresh instances, so Copy, Equals and the entry-count methods
        ' can read AuthSetting and AuthCapability directly on a newly built object.
        AuthSetting = New UserAuth.CAuthSetting
        UserCollection = New UserAuth.CUserInfoCollection
        TrackCollection = New UserAuth.CTrackInfoCollection
        AuthCapability = New UserAuth.CAuthCapability
        MiddleServerInf = New UserAuth.CMiddleServerInf
        AuthCustomPatternSetting = New UserAuth.CAuthCustomPatternSetting
    End Sub
#End Region

#Region "Methods"

    ''' ****************************************************************************************
    ''' <summary>
    '''     インスタンスのコピーを作成します。
    ''' </summary>
    ''' <returns>コピーした <see cref="CAuthentication"/></returns>
    ''' ****************************************************************************************
    Public Function Copy() As CAuthentication

        ' New CAuthentication first fills every member with an empty instance, and the With block
        ' replaces all six with copies made by each member's own Copy. A Nothing member in this
        ' object throws NullReferenceException here.
        Copy = New CAuthentication

        With Copy
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
            .MiddleServerInf = Me.MiddleServerInf.Copy()
            ' A property added to the class must also be copied here, created in the constructor
            ' and compared in Equals. Otherwise copies leave it at its empty value and comparisons
            ' ignore it.
            .AuthCustomPatternSetting = Me.AuthCustomPatternSetting.Copy()
        End With

    End Function

    ''' ****************************************************************************************
    ''' <summary>
    '''     データを比較する
    ''' </summary>
    ''' <returns>一致する場合は True</returns>
    ''' ****************************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CAuthentication) As Boolean

        ' objInfo must not be Nothing. The six members are compared in declaration order through
        ' each member's own Equals, and the first difference returns False without testing the
        ' rest.
        With objInfo
            If Not AuthSetting.Equals(.AuthSetting) Then
                Return False
            ElseIf Not UserCollection.Equals(.UserCollection) Then
                Return False
            ElseIf Not TrackCollection.Equals(.TrackCollection) Then
                Return False
            ElseIf Not AuthCapability.Equals(.AuthCapability) Then
                Return False
            ElseIf Not MiddleServerInf.Equals(.MiddleServerInf) Then
                Return False
            ElseIf Not AuthCustomPatternSetting.Equals(.AuthCustomPatternSetting) Then
                Return False
            End If
        End With

        ' True only after all six comparisons matched.
        Return True

    End Function

    ''' *******************************************************************************
    ''' <summary>
    '''     ユーザー登録数の上限を計算します.
    ''' </summary>
    ''' <returns>ユーザー登録数の上限</returns>
    ''' <remarks>
    ''' <para>Created     2013/06/04</para>
    ''' </remarks>
    ''' *******************************************************************************
    Public Function GetUserMaxEntryCount() As Integer

        ' The user limit depends only on the simple authentication mode. UserAuth uses the device
        ' capacity AuthCapability.MaxEntry, and UserAuthAndTrack uses the share already reserved
        ' for users in AssignedAuthUser. Every other mode, including ErrorMode and any unlisted
        ' value through Case Else, yields 0.
        Select Case AuthSetting.SimpleAuthenticateMode

            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                ' Convert.ToInt32 throws if MaxEntry cannot be read as a 32-bit integer, so a bad
                ' capability value fails here instead of giving 0.
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' In the combined mode, users and tracks share MaxEntry. The user part is
                ' AssignedAuthUser, and GetTrackMaxEntryCount hands the remainder to tracks.
                Return Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode    '★QA#11029 ADD 2013/2/25
                Return 0                    '★QA#11029 ADD 2013/2/25
            Case Else
                Return 0
        End Select

    End Function


    ''' ****************************************************************************
    ''' <summary>
    ''' 指定された範囲にユーザー数の設定を変更します.
    ''' </summary>
    ''' <param name="min">設定可能な最小ユーザー数</param>
    ''' <param name="max">設定可能な最大ユーザー数</param>
    ''' <remarks>
    ''' <para>Created     2013/04/18</para>
    ''' </remarks>
    ''' ****************************************************************************
    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Only the combined mode keeps a split between users and tracks. In every other mode,
        ' AssignedAuthUser is left untouched.
        If AuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If

        ' AssignedAuthUser holds text, since it is written back with ToString below.
        ' Convert.ToInt32 reads Nothing as 0 and throws FormatException for non-numeric text.
        Dim value As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)

        ' Clamps into the range min to max: with min 1 and max 100, a stored 150 becomes 100, 0
        ' becomes 1, and 40 stays 40. The lower bound is tested first, so when min exceeds max, a
        ' value below min ends as min.
        If value < min Then
            value = min
        ElseIf value > max Then
            value = max
        End If

        ' The number is written back as text even when it did not change. Stored text therefore
        ' comes back in plain form; for example, " 07" becomes "7".
        AuthSetting.AuthMode.AssignedAuthUser = value.ToString()

    End Sub

    ''' *******************************************************************************
    ''' <summary>
    '''     トラック数の上限を計算します.
    ''' </summary>
    ''' <returns>トラック数の上限</returns>
    ''' <remarks>
    ''' <para>Created     2013/04/17</para>
    ''' </remarks>
    ''' *******************************************************************************
    Public Function GetTrackMaxEntryCount() As Integer

        ' max is assigned only in the combined-mode branch.
        Dim max As Integer

        ' Mirrors GetUserMaxEntryCount. The two track-only modes get the full MaxEntry, None and
        ' UserAuth get 0, and the combined mode gets whatever the users leave over.
        Select Case AuthSetting.SimpleAuthenticateMode

            Case UserAuth.CAuthSetting.EAuthModeSimple.None
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return Convert.ToInt32(AuthCapability.MaxEntry)
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return 0
            Case UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Example: MaxEntry 1000 and AssignedAuthUser 300 give 700 tracks, so in this mode
                ' the user limit from GetUserMaxEntryCount and this track limit add up to
                ' MaxEntry.
                max = Convert.ToInt32(AuthCapability.MaxEntry)
                Dim value As Integer = Convert.ToInt32(AuthSetting.AuthMode.AssignedAuthUser)
                Return max - value
            ' There is no Case Else here, so any mode not listed reaches End Function and returns
            ' the Integer default 0.
            Case UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode    '★QA#11029 ADD 2013/2/25
                Return 0
        End Select

    End Function

#End Region

End Class
