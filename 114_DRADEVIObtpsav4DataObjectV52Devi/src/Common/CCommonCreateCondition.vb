' Holds two text settings, AutoInfo and OverWrite, with a value copy and a field-by-field
' comparison.
Namespace Common
    Public Class CCommonCreateCondition 'CreateCondition

        ''' <summary>
        ''' Backs the AutoInfo property; Copy and Equals go through AutoInfo, so the field and
        ''' property names differ but refer to the same value.
        ''' </summary>
        Private myAuto As String
        Private myOverWrite As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property

        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both fields start empty so a new instance copies and compares without meeting
            ' Nothing.
            myAuto = ""
            myOverWrite = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonCreateCondition

            ' Copying the two string references yields an independent object, since strings are
            ' immutable.
            Dim instance As New CCommonCreateCondition

            With instance
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

            With objInfo
                ' Ordinal, case-sensitive comparison, AutoInfo first; the first mismatch returns
                ' False, and both must match for True.
                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                ElseIf Me.OverWrite.Equals(.OverWrite) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
