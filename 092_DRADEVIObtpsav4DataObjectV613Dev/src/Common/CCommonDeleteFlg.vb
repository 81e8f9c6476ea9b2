' Keeps DeleteAll and DeleteNo as text; Copy gives an independent duplicate and Equals compares
' the two strings.
Namespace Common
    Public Class CCommonDeleteFlg
        Private myDeleteAll As String = ""
        Public Property DeleteAll() As String
            Set(ByVal value As String)
                myDeleteAll = value
            End Set
            Get
                Return myDeleteAll
            End Get
        End Property
        Private myDeleteNo As String = ""
        Public Property DeleteNo() As String
            Set(ByVal value As String)
                myDeleteNo = value
            End Set
            Get
                Return myDeleteNo
            End Get
        End Property

        ''' <summary>
        ''' The new instance shares the immutable strings, so edits to either object stay separate.
        ''' </summary>
        Public Function Copy() As CCommonDeleteFlg
            Dim cpyCCommonDeleteFlg As CCommonDeleteFlg = New CCommonDeleteFlg
            cpyCCommonDeleteFlg.DeleteAll = Me.DeleteAll


            cpyCCommonDeleteFlg.DeleteNo = Me.DeleteNo

            Copy = cpyCCommonDeleteFlg

        End Function
        ''' <summary>
        ''' Stops at the first differing field. The comparison is ordinal, so DeleteNo "1" and "01"
        ''' differ. Nothing as the argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            With objInfo
                If Not Me.DeleteAll.Equals(.DeleteAll) Then
                    Return False
                End If
                If Not Me.DeleteNo.Equals(.DeleteNo) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
