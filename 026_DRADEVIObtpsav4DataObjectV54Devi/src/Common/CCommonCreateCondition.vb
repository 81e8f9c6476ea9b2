' Holds two text settings for creation: an automatic setting and an overwrite setting. Both start
' empty, Copy creates a new instance with the same values, and Equals compares the two with
' String.Equals.
Namespace Common
    ''' <summary>作成条件</summary>
    ''' <remarks>作成条件</remarks>
    Public Class CCommonCreateCondition

        ''' <summary>
        ''' myAuto backs the AutoInfo property, whose name differs from the field's.
        ''' </summary>
        Private myAuto As String
        Private myOverWrite As String

        ''' <summary>自動作成</summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        ''' <summary>上書き</summary>
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Empty strings here stop Equals from calling String.Equals on Nothing.
            myAuto = ""
            myOverWrite = ""
        End Sub

        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CCommonCreateCondition
            Dim copyInfo As New CCommonCreateCondition
            ' Both strings are assigned straight to the new instance.
            With copyInfo
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite
            End With
            Return copyInfo
        End Function

        ''' <summary>オブジェクトの比較</summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison; AutoInfo is checked before OverWrite.
                If Not AutoInfo.Equals(.AutoInfo) Then Return False
                If Not OverWrite.Equals(.OverWrite) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
