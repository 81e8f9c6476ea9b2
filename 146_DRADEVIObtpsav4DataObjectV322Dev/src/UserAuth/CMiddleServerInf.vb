' Holds one middle-server configuration made of a language code, a list of middle-server controls
' and a screen description, set up for XML serialization under the UserAuth namespace. Copy builds
' a new instance member by member and hands the list and the screen to their own Copy methods.
' Equals walks the same three members in the same order and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace UserAuth
    <Serializable(), XmlType(Namespace:="DataObjectV322.Device.UserAuth")> _
    Public Class CMiddleServerInf


#Region "Member valiables"
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so Equals can call Language.Equals on a
        ''' freshly built instance.
        ''' </summary>
        Private myLanguage As String = ""
        ''' <summary>
        ''' Both nested objects are created with the instance, so Copy and Equals can call into them
        ''' without a Nothing check on this side.
        ''' </summary>
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf
#End Region

#Region "public member method"
        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            Dim obj As New CMiddleServerInf

            With obj
                .Language = Language
                ' Using Copy here means the new object does not hold the same list or screen
                ' instance as this one.
                .MiddleServerList = MiddleServerList.Copy()
                .ScreenInf = ScreenInf.Copy()
            End With

            Return obj

        End Function

        ''' <summary>
        ''' 設定情報を比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象の設定情報</param>
        ''' <returns>一致すればTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean

            ' The argument is read through With without a Nothing test, so callers must pass an
            ' instance. The language comparison is ordinal and case-sensitive.
            With objInfo

                If Language.Equals(.Language) = False Then
                    Return False
                End If

                If MiddleServerList.Equals(.MiddleServerList) = False Then
                    Return False
                End If

                If ScreenInf.Equals(.ScreenInf) = False Then
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

#Region "public member properties"
        ''' <summary>
        ''' 言語コード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        ''' <summary>
        ''' MiddleServerコントロール情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                myMiddleServerList = value
            End Set
        End Property

        ''' <summary>
        ''' 画面情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                Return myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                myScreenInf = value
            End Set
        End Property
#End Region

    End Class
End Namespace
