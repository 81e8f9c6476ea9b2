' Holds the settings for middle server authentication: a language string, a list of server entries
' and a screen description. Each field starts non-null, as an empty string or a new object, so
' Copy and Equals can dereference them without checks. Copy builds a new instance through the
' property setters and hands the list and the screen to their own Copy methods, so nested objects
' are duplicated rather than shared. Equals checks the same three members in order and returns
' False at the first mismatch; a Nothing argument is not tested and fails on the first member
' access.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports System.Xml.Serialization
Namespace UserAuth
    <XmlTypeAttribute(Namespace:="DataObjectV521.Device.UserAuth")> _
    Public Class CMiddleServerInf
#Region "[Definition]"
        ''' <summary>
        ''' Starts as an empty string rather than Nothing because Equals calls Language.Equals
        ''' directly; assigning Nothing through the setter makes Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Private myLanguage As String = ""
        ''' <summary>
        ''' Created with the instance so that a fresh object can be copied or compared at once;
        ''' copying an empty list yields another empty list.
        ''' </summary>
        Private myMiddleServerList As New CMiddleServerList
        'Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
        Private myScreenInf As CScreenInf = New CScreenInf
        'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28
#End Region

#Region "[Property]"
        '**************************************************************
        'Description : プロパティ Language
        '           　ミドルサーバー認証で利用する言語
        'Modify      2011/12/21
        '**************************************************************
        Property Language() As String
            Get
                Return (myLanguage)
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        '**************************************************************
        'Description : プロパティ MiddleServerList
        '           　ミドルサーバーリスト
        'Modify      2011/12/21
        '**************************************************************
        Property MiddleServerList() As CMiddleServerList
            Get
                Return (myMiddleServerList)
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property
        'Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
        '***************************************************************
        'Description : プロパティ ScreenInf
        Property ScreenInf() As CScreenInf
            Get
                Return (myScreenInf)
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property
        'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28
#End Region

#Region "[Method]"
        '**************************************************************
        'Description : インスタンスをコピーする
        'Arguments   : none 
        'Returns     : CMiddleServerInf-コピーした結果をCMiddleServerInf型に戻す
        'Modify      : 2011/12/21
        '**************************************************************
        Public Function Copy() As CMiddleServerInf
            ' The new instance's default fields are replaced by the setters below; the language
            ' string is assigned directly because .NET strings are immutable.
            Dim objInfo As New CMiddleServerInf
            With objInfo

                .Language = Me.Language
                ' CMiddleServerList.Copy adds each element's own Copy into a new list, so adding
                ' or removing servers in the copy leaves this instance's list untouched.
                .MiddleServerList = Me.MiddleServerList.Copy
                'Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
                .ScreenInf = Me.ScreenInf.Copy
                'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28

            End With
            Return objInfo
        End Function
        '**************************************************************
        'Description : インスタンスが等しいか判定
        'Arguments   : objInfo-比較対称のオブジェクト
        'Returns     : Boolean-比較結果
        'Modify      : 2011/12/21
        '**************************************************************
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            'チェック開始
            With objInfo

                '■Language 
                If Me.Language.Equals(.Language) = False Then Return False
                '■MiddleServerList 
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False
                'Begin Add UserAuth/MiddleServerFunctionEnable 2015/08/28
                '■ScreenInf
                If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False
                'End Add UserAuth/MiddleServerFunctionEnable 2015/08/28

            End With
            '終点
            Return True

        End Function
#End Region

    End Class
End Namespace
