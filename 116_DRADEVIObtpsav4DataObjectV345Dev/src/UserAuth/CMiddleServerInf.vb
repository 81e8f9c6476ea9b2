' Groups a language string, a list of middle-server entries and one screen description into a
' single value object for XML serialization. Copy builds a new instance from the language string
' and the Copy results of the list and the screen object. Equals checks the same three members in
' that order.
Imports System.Xml.Serialization


Namespace UserAuth
    ''' <summary>
    '''  ミドルサーバー情報(java対応ダミー）
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV345.Device.UserAuth")> _
    Public Class CMiddleServerInf
        ''' <summary>
        ''' Starts as an empty string and the other two members start as new objects, so Copy and
        ''' Equals can dereference all three until a setter assigns Nothing.
        ''' </summary>
        Private myLanguage As String = ""
        Private myMiddleServerList As New CMiddleServerList()
        Private myScreenInf As New CScreenInf()

        ''' <summary>
        '''  Language
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return (myLanguage)
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>
        '''  MiddleServerList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return (myMiddleServerList)
            End Get
            Set(ByVal Value As CMiddleServerList)
                myMiddleServerList = Value
            End Set
        End Property

        ''' <summary>
        '''  ScreenInf
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                Return (myScreenInf)
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property

        ''' <summary>
        '''     コピーを作成します。
        ''' </summary>
        ''' <returns>CMiddleServerInf</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            Dim cloneValue As New CMiddleServerInf()
            With cloneValue
                .Language = Me.Language
                ' The list and screen are replaced by their own Copy results, so the clone does
                ' not hold this instance's references.
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With
            Return (cloneValue)
        End Function

        ''' <summary>
        '''     対象オブジェクトの値とすべてが一致するか調べます。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致する場合は True を返します。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

            ' Passing Nothing throws NullReferenceException, and so does a Language set to Nothing
            ' on this instance. The first member that differs returns False without checking the
            ' rest.
            With objInfo
                If Me.Language.Equals(.Language) = False Then
                    Return (False)
                End If
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then
                    Return (False)
                End If
                If Me.ScreenInf.Equals(.ScreenInf) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace
