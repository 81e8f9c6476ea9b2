' Holds one application affiliation as three strings (ID, name and group index), each starting as
' an empty string. Copy builds a new instance by assigning each property in turn. Strings are
' immutable, so the copy shares no changeable state with the source. Equals compares the three
' values in order and returns False at the first one that differs. Both methods expect the values
' to be non-Nothing, which the empty defaults give a new instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 所属アプリケーション(ビジネスカードPRO(共通))
    ''' </summary>
    Public Class CGroupAffiliationApp

#Region "Declaration"
        ''' <summary>
        ''' The empty defaults let Equals call String.Equals on each field of a freshly built
        ''' instance without meeting Nothing.
        ''' </summary>
        Private myAppId As String = ""
        Private myAppName As String = ""
        Private myAppGroupIndex As String = ""
#End Region

#Region "Field"
        ''' <summary>
        ''' AppId
        ''' </summary>
        Public Property AppId() As String
            Get
                Return Me.myAppId
            End Get
            Set(ByVal value As String)
                Me.myAppId = value
            End Set
        End Property
        ''' <summary>
        ''' AppName
        ''' </summary>
        Public Property AppName() As String
            Get
                Return Me.myAppName
            End Get
            Set(ByVal value As String)
                Me.myAppName = value
            End Set
        End Property
        ''' <summary>
        ''' AppGroupIndex
        ''' </summary>
        Public Property AppGroupIndex() As String
            Get
                Return Me.myAppGroupIndex
            End Get
            Set(ByVal value As String)
                Me.myAppGroupIndex = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CGroupAffiliationApp
            ' The copy is built from the public properties, so anything added to those setters
            ' also runs during Copy.
            Dim objResult As New CGroupAffiliationApp()
            With objResult
				.AppId = Me.AppId
				.AppName = Me.AppName
                .AppGroupIndex = Me.AppGroupIndex
            End With
            Return objResult
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAffiliationApp) As Boolean
            'オブジェクト内の項目を比較
            With objInfo
                ' objInfo must not be Nothing, and this side's AppId must not be Nothing because
                ' Equals is called on it; the ordinal comparison makes "App1" and "app1" unequal.
                If Not Me.AppId.Equals(.AppId) Then
                    Return False
                End If
                If Not Me.AppName.Equals(.AppName) Then
                    Return False
                End If
                If Not Me.AppGroupIndex.Equals(.AppGroupIndex) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class

End Namespace
