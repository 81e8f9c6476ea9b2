' Describes an AD feeder as two strings: whether it is installed and its type. It is serialized to
' XML in the Parameter namespace. Values are stored as given with no check, so Installed may hold
' text other than the Off and Installed listed in its documentation. New instances start with
' empty strings, Copy builds a separate instance with the same values, and Equals returns True
' only when both strings match exactly.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' ADフィーダー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CAdf

#Region "プロパティ"

        Private myInstalled As String
        ''' <summary>
        ''' ADフィーダーが搭載されているか
        ''' </summary>
        ''' <value>Off:搭載されていない、Installed:搭載されている</value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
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
        ''' ADフィーダーの種類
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
            ' Empty strings rather than Nothing let Equals call String.Equals on a new instance's
            ' values.
            Me.myInstalled = ""
            Me.myType = ""
        End Sub

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたADフィーダークラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdf
            Dim tmpAdf As New CAdf
            With tmpAdf
                .Installed = Me.Installed
                .Type = Me.Type
            End With
            Return tmpAdf
        End Function

        ''' <summary>
        ''' 二つのADフィーダークラスを比較する
        ''' </summary>
        ''' <param name="objInfo">比較するADフィーダークラス</param>
        ''' <returns>Trueの場合、同じプロパティ値を示す</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdf) As Boolean
            With objInfo
                ' Ordinal and case-sensitive: Installed values "installed" and "Installed" differ.
                ' A mismatch on Installed returns False before Type is compared.
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
