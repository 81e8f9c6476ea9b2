' Holds five text flags (UsingCommonGui, ShowSaveCheck, UserChecked, Title and Language), each
' starting as an empty string. Copy builds a new instance value by value, and Equals compares the
' same five values in the same order with String.Equals, which is ordinal and case-sensitive.
' Unlike the device classes, this class carries no XmlType attribute.
Namespace Common

    Public Class CCommonCommonGUIFlg

#Region " Fields "

        'ManageCommonGui
        Private myUsingCommonGui As String = ""

#End Region

#Region " Properties "

        '------------------------------------------- UsingCommonGui
        Public Property UsingCommonGui() As String
            Get
                Return Me.myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                ' Stores any string, including Nothing, with no check. A Nothing here makes this
                ' object's Equals throw when it reaches this value.
                Me.myUsingCommonGui = Value
            End Set
        End Property

        '------------------------------------------- ShowSaveCheck :ファイル作成時のオーバーライト
        Public Property ShowSaveCheck() As String
            Get
                Return Me.myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                Me.myShowSaveCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' Fields declared after their properties still get their empty-string initial values
        ''' before the constructor body runs, so their position in the class has no effect.
        ''' </summary>
        Private myShowSaveCheck As String = ""

        '------------------------------------------- UserChecked
        Public Property UserChecked() As String
            Get
                Return Me.myUserChecked
            End Get
            Set(ByVal Value As String)
                Me.myUserChecked = Value
            End Set
        End Property

        Private myUserChecked As String = ""

        'Title
        ''' <summary>
        ''' インポート・エクスポートデータ内容（ユーザコメント）
        ''' </summary>
        ''' <value>ゲット条件設定値 - str：ユーザコメント</value>
        ''' <returns>ゲット条件設定値 - str：ユーザコメント</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property
        Private myTitle As String = ""


        'Language
        ''' <summary>
        ''' インポート・エクスポートデータの作成を行うソフトのロケール
        ''' </summary>
        ''' <value>ゲット条件設定値 - str：ロケール</value>
        ''' <returns>ゲット条件設定値 - str：ロケール</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        Private myLanguage As String = ""

#End Region

#Region " Constructor "
        ''' <summary>
        ''' instance generation
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'instance generation
        End Sub


#End Region


#Region " Methods "

        '------------------------------------------- Copy :インスタンス複製
        ''' <summary>
        ''' instance copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim obj As New CCommonCommonGUIFlg

            With obj
                ' Strings are immutable, so copying the references gives a clone whose values
                ' cannot be changed through the original.
                .UsingCommonGui = Me.UsingCommonGui

                .ShowSaveCheck = Me.ShowSaveCheck

                .UserChecked = Me.UserChecked

                .Title = Me.Title
                .Language = Me.Language
            End With

            Return obj
        End Function
        '------------------------------------------- Equals :インスタンス比較
        ''' <summary>
        ''' equal 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean

            ' objInfo is not checked, so a Nothing argument raises NullReferenceException. If one
            ' of this object's own values is Nothing, calling Equals on it throws, while a Nothing
            ' value on objInfo's side just gives False.
            With objInfo
                ' String.Equals compares ordinally, so True and true count as different values
                ' here.
                If (Me.UsingCommonGui.Equals(.UsingCommonGui) = False) Then
                    Return False
                End If
                If (Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False) Then
                    Return False
                End If
                If (Me.UserChecked.Equals(.UserChecked) = False) Then
                    Return False
                End If
                If (Me.Title.Equals(.Title) = False) Then
                    Return False
                End If
                If (Me.Language.Equals(.Language) = False) Then
                    Return False
                End If
            End With

            ' Reached only when all five strings matched exactly.
            Return True

        End Function
#End Region


    End Class


End Namespace
