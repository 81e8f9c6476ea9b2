' Holds two text settings, AutoInfo and OverWrite, each starting as an empty string. Copy copies
' both into a new instance, and Equals compares them in that order with String.Equals, which is
' ordinal and case-sensitive.
Namespace Common

    Public Class CCommonCreateCondition

#Region " Fields "

        '------------------------------------------- Auto Info:オート情報
        Private myAuto As String = ""


        '------------------------------------------- override;上書き処理
        Private myOverWrite As String = ""

#End Region

#Region " Properties "

        '------------------------------------------- Auto Info:オート情報
        Public Property AutoInfo() As String
            Get
                Return Me.myAuto
            End Get
            Set(ByVal Value As String)
                ' Stores any string, including Nothing, with no check. A Nothing here makes this
                ' object's Equals throw.
                Me.myAuto = Value
            End Set
        End Property

        '------------------------------------------- override;上書き処理
        Public Property OverWrite() As String
            Get
                Return Me.myOverWrite
            End Get
            Set(ByVal Value As String)
                Me.myOverWrite = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' instance generation
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'instance generation
        End Sub


#End Region


#Region " Methods "

        '------------------------------------------- Copy :インスタンス複製
        ''' <summary>
        ''' instance copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonCreateCondition
            ' Because strings are immutable, the clone's two values cannot be changed through the
            ' original.
            Dim obj As New CCommonCreateCondition

            With obj
                .AutoInfo = Me.AutoInfo


                .OverWrite = Me.OverWrite
            End With

            Return obj
        End Function
        '------------------------------------------- Equals :インスタンス比較
        ''' <summary>
        ''' equal 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

            ' objInfo is not checked, so Nothing raises NullReferenceException. If this object's
            ' own value is Nothing, the call throws, while a Nothing on objInfo's side gives
            ' False.
            With objInfo
                If (Me.AutoInfo.Equals(.AutoInfo) = False) Then
                    Return False
                End If
                If (Me.OverWrite.Equals(.OverWrite) = False) Then
                    Return False
                End If
            End With

            ' Reached only when both strings matched exactly.
            Return True


        End Function
#End Region


    End Class

End Namespace
