' Holds a date setting and a time setting as text, which the XML serializer writes as plain
' elements; both start as empty strings. Copy builds a new instance carrying the same two values,
' and Equals compares them pair by pair.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 日付出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDateTimeInf

    #Region "Fields"
        ''' <summary>日付設定</summary>
        Private myDateType As String
        ''' <summary>時間設定</summary>
        Private myTimeType As String
    #End Region

    #Region "Property"
        Public Property DateType() As String
            Get
                Return Me.myDateType
            End Get
            Set(ByVal Value As String)
                Me.myDateType = Value
            End Set
        End Property

        Public Property TimeType() As String
            Get
                Return Me.myTimeType
            End Get
            Set(ByVal Value As String)
                Me.myTimeType = Value
            End Set
        End Property

    #End Region

    #Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting from empty strings instead of Nothing means Equals can call String.Equals
            ' on these fields of a fresh instance.
            myDateType = ""
            myTimeType = ""
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CDateTimeInf
            Dim objInfo As New CDateTimeInf

            With objInfo
                .DateType = Me.DateType
                .TimeType = Me.TimeType
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks DateType, then TimeType, as exact, case-sensitive text and returns False at the
        ''' first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeInf) As Boolean
            With objInfo
                If Not Me.DateType.Equals(.DateType) Then
                    Return False
                End If

                If Not Me.TimeType.Equals(.TimeType) Then
                    Return False
                End If
            End With

            Return True
        End Function
    #End Region

    End Class
End Namespace
