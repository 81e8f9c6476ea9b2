' Holds a middle server's language, its list of linked device entries and its screen data as one
' XML-serializable object. Copy and Equals hand the nested parts to CMiddleServerList and
' CScreenInf, so each level of the tree copies and compares its own children.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace UserAuth
    ''' <summary>
    ''' ミドルサーバーの情報を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.UserAuth")> _
    Public Class CMiddleServerInf
#Region "メンバー"
        ''' <summary>
        ''' Starts as an empty string rather than Nothing so that Language.Equals in Equals can be
        ''' called on a new instance; assigning Nothing through the property makes that call throw
        ''' NullReferenceException.
        ''' </summary>
        Private myLanguage As String = ""
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf
#End Region
#Region "プロパティ"

        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return Me.myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                Me.myMiddleServerList = value
            End Set
        End Property
        Public Property ScreenInf() As CScreenInf
            Get
                Return Me.myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                Me.myScreenInf = value
            End Set
        End Property
#End Region
#Region " メソッド "
        ''' <summary>
        ''' オブジェクトのコピーを作成
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            Dim objMidd As New CMiddleServerInf

            With objMidd
                .Language = Me.Language
                ' The list is rebuilt through CMiddleServerList.Copy instead of being assigned by
                ' reference, so the copy never shares the list object; Language can be shared
                ' because strings are immutable.
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()
            End With

            Return objMidd
        End Function

        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを判断します
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' A Nothing argument throws NullReferenceException as soon as .Language is read, and
            ' the first differing field returns False without checking the rest.
            With objInfo
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False
                If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
