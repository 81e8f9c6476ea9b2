' Holds the date a consumable was replaced, kept as three strings for year, month and day that are
' stored exactly as given and never turned into a DateTime. Copy returns a new object carrying the
' same strings, and Equals checks year, then month, then day with ordinal comparison, stopping at
' the first difference. CConsumable relies on both methods for its own deep copy and comparison.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary> 消耗品の交換日 </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Comsumable")>
    Public Class CStartDate
        ' 消耗品の交換日（年）
        Private myYear As String = ""
        ' 消耗品の交換日（月）
        Private myMonth As String = ""
        ' 消耗品の交換日（日）
        Private myDay As String = ""

        ''' <summary> 消耗品の交換日（年） </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal _Value As String)
                myYear = _Value
            End Set
        End Property

        ''' <summary> 消耗品の交換日（月） </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal _Value As String)
                myMonth = _Value
            End Set
        End Property

        ''' <summary> 消耗品の交換日（日） </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal _Value As String)
                myDay = _Value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------
        '機能：自身のコピーを作成する
        '引数：なし
        '戻値：コピーオブジェクト
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Copy() As CStartDate
            ' A new object is built rather than returning Me, so that later edits to the copy's
            ' parts do not reach this instance.
            Dim objNewInfo As New CStartDate

            With objNewInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Copy = objNewInfo
            ' Clearing the local does not touch the object already assigned to the return
            ' variable.
            objNewInfo = Nothing
        End Function

        '--------------------------------------------------------------------------------------------------
        '機能：情報を比較するメソッド
        '　　　指定されたオブジェクトと内容が一致するか比較します。
        '引数：objInfo = 比較したいオブジェクト
        '戻値：True = 内容が同じ、False = 内容が異なる
        '備考：なし
        '--------------------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean

            ' Because the parts are compared as text, a Day of "7" and one of "07" are unequal.
            ' objInfo must not be Nothing.
            With objInfo
                ' Year
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                ' Month
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                ' Day
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If
            End With
            ' Reached only when all three parts matched exactly.
            Return True
        End Function
    End Class
End Namespace
