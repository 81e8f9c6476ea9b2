' Holds a range as a start and a length, both kept as strings. Both start empty. Copy creates an
' independent instance with the same values, and Equals matches Start first and Length second,
' both ordinally. CCommonObtainCondition and CCommonRequestPageCondition use it for their range
' members.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 範囲指定格納クラス
    ''' </summary>
    Public Class CCommonOffsetRange
#Region "範囲指定メンバー変数"
        '開始
        Private myStart As String
        '長さ
        Private myLength As String
#End Region

#Region "プロパティー"
        '開始
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal Value As String)
                myStart = Value
            End Set
        End Property
        '長さ
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty strings keep Equals from calling a method on Nothing.
        ''' </summary>
        Public Sub New()
            myStart = ""
            myLength = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonOffsetRange
            Dim objClone As CCommonOffsetRange

            objClone = New CCommonOffsetRange
            objClone.Start = Start
            objClone.Length = Length

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            Dim objFrom As CCommonOffsetRange

            ' Numeric meaning is not considered: a Start of "5" and one of " 5" differ.
            objFrom = CType(objInfo, CCommonOffsetRange)
            '開始比較
            If (Me.Start.Equals(objFrom.Start) = False) Then Return False
            '長さ比較
            If (Me.Length.Equals(objFrom.Length) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
