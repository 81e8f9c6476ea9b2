' Holds one copy counter entry as a pair of strings: a Type naming the counter category and a
' Count holding its value as text. CCopyCounterInfoList stores these entries, matches Type against
' ETotalCopyCounterType member names and parses Count into a Long, while Copy and Equals here give
' that list its entry-wise copy and comparison.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' コピー部数情報個別
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
Public Class CCopyCounterInfo

#Region "定義部"

        ''' <summary>
        ''' Both start as empty strings; an entry found by GetByType while Count is still empty
        ''' makes the parse there throw FormatException.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "プロパティ"

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region

#Region "Copy/Equals/New"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            ' Two string assignments are enough for an independent copy, since strings are
            ' immutable.
            Dim objNewInfo As New CCopyCounterInfo

            With objNewInfo
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = objNewInfo
            objNewInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' Type and Count are compared as exact, case-sensitive text, Type first; objInfo must
            ' not be Nothing.
            With objInfo
                ' Type
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                ' Count
                If Not Me.Count.Equals(.Count) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
