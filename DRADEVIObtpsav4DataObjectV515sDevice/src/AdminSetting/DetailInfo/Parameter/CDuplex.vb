' Describes a duplex unit by two strings, whether it is installed and its kind, for XML
' serialization. The constructor sets both to empty text, Copy moves both values into a fresh
' instance, and Equals reports True only when both match exactly. The Installed text is kept as
' received, and nothing here checks it against the values listed in its documentation.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' 両面ユニットクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex

#Region "プロパティ"

        Private myInstalled As String
        ''' <summary>
        ''' 両面ユニットが搭載されているか
        ''' </summary>
        ''' <value>Off:搭載されていない、Installed:搭載されている</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return Me.myInstalled
            End Get
            Set(ByVal value As String)
                Me.myInstalled = value
            End Set
        End Property

        Private myType As String
        ''' <summary>
        ''' 両面ユニットの種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myInstalled = ""
            Me.myType = ""
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされた両面ユニット</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDuplex
            ' Starting from New means the copy begins with empty strings before both values are
            ' overwritten. Strings are immutable, so sharing them gives a full copy.
            Dim tmpDuplex As New CDuplex
            With tmpDuplex
                .Installed = Me.Installed
                .Type = Me.Type
            End With
            Return tmpDuplex
        End Function

        ''' <summary>
        ''' 二つの両面ユニットクラスを比較する
        ''' </summary>
        ''' <param name="objInfo">比較する両面ユニット</param>
        ''' <returns>Trueの場合、同じプロパティ値を示す</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            ' The checks are ordinal and case-sensitive, so an Installed value of "Installed"
            ' against "installed" returns False. objInfo and both of its properties must not be
            ' Nothing, or NullReferenceException is raised.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
