' Keeps two string values, DeleteAll and DeleteNo, each empty by default, and offers Copy for a
' detached duplicate and Equals for an ordinal comparison of both.
Namespace Common
    Public Class CCommonDeleteFlg
#Region "メンバー変数・プロパティ"
        Private myDeleteAll As String = ""
        Public Property DeleteAll() As String
            Get
                Return Me.myDeleteAll
            End Get
            Set(ByVal value As String)
                Me.myDeleteAll = value
            End Set
        End Property
        ''' <summary>
        ''' Held as text like the other field, so a number here is compared as characters: "7" and
        ''' "07" are unequal.
        ''' </summary>
        Private myDeleteNo As String = ""
        Public Property DeleteNo() As String
            Get
                Return Me.myDeleteNo
            End Get
            Set(ByVal value As String)
                Me.myDeleteNo = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonDeleteFlg
            Dim objCopy As New CCommonDeleteFlg()
            With objCopy
                .DeleteAll = Me.DeleteAll
                .DeleteNo = Me.DeleteNo
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Stops at the first property that differs; both must match for True, and objInfo must be
        ''' a real instance because the With block reads it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) _
                                            As [Boolean]
            With objInfo
                If Me.DeleteAll.Equals(.DeleteAll) = False Then
                    Return False
                End If
                If Me.DeleteNo.Equals(.DeleteNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
