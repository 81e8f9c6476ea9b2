' Holds two text values, DeleteAll and DeleteNo, both starting empty, and Copy and Equals cover
' each of them.
Namespace Common
    Public Class CCommonDeleteFlg
        Private myDeleteAll As String = ""                                                                              ' Property - Delete Authentication Info - Delete All
        Private myDeleteNo As String = ""                                                                               ' Property - Delete Authentication Info - No


        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
        End Property

        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copying string references is enough, since strings cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CCommonDeleteFlg
            Dim setData As New CCommonDeleteFlg
            With setData
                .DeleteAll = DeleteAll
                .DeleteNo = DeleteNo
            End With
            Return setData

        End Function

        ''' <summary>
        ''' Comparison is ordinal and case-sensitive. A Nothing field here throws, and one on
        ''' objInfo returns False. objInfo itself must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            With objInfo
                If DeleteAll.Equals(.DeleteAll) = False Then Return False
                If DeleteNo.Equals(.DeleteNo) = False Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
