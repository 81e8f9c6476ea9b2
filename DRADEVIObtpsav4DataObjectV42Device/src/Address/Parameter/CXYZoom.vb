' Holds separate X and Y scale values as strings, serialized under the type name XYZoom, with
' Copy, Equals and SetDefault working on the two strings.
Namespace Address.Parameter
''' <summary>
''' XY個別変倍プロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="XYZoom")> _
Public Class CXYZoom
    ''' <summary>
    ''' Kept as text; nothing here checks the range described below, so any string can be stored.
    ''' </summary>
    Private myX As String
    Private myY As String

    '****************************************
    'ONの場合、X、Y それぞれ1%〜400%までの値をとり、OFFの時は1となる
    '****************************************

    ''' <summary>
    ''' X プロパティ
    ''' </summary>
    Public Property X() As String
        Get
            X = myX
        End Get
        Set(ByVal Value As String)
            myX = Value
        End Set
    End Property

    ''' <summary>
    ''' Y プロパティ
    ''' </summary>
    Public Property Y() As String
        Get
            Y = myY
        End Get
        Set(ByVal Value As String)
            myY = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' "1" is the value both the constructor and SetDefault use, so new and reset instances
        ' compare equal.
        myX = "1"
        myY = "1"
    End Sub

    ''' <summary>
    ''' コピー関数
    ''' </summary>
    Public Function Copy() As CXYZoom
        Dim objNew As New CXYZoom
        With objNew
            .X = X
            .Y = Y
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
        With objInfo
            ' Ordinal text comparison with no numeric parsing: X "100" and "100.0" count as
            ' different, and objInfo must not be Nothing.
            If Not (X.Equals(.X)) Then
                Equals = False
                Exit Function
            End If
            If Not (Y.Equals(.Y)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' デフォルト値再設定関数
    ''' </summary>
    Public Sub SetDefault()
        myX = "1"
        myY = "1"
    End Sub

End Class
End Namespace
