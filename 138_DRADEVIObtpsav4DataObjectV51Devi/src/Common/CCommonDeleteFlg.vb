' Holds the two strings of a delete request, both starting empty. Copy duplicates them into a new
' instance, and Equals compares them ordinally, DeleteAll before DeleteNo.
Namespace Common

    Public Class CCommonDeleteFlg

#Region "  Member Definition   "

        '全てのデータを削除するかのフラグ
        Private myDeleteAll As String = ""
        '指定されたデータ以外のデータを削除する場合に、削除対象として指定されたデータ
        Private myDeleteNo As String = ""

#End Region

#Region " Property Definition   "
        '全てのデータを削除するかのフラグ
        Public Property DeleteAll() As String
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
            Get
                Return (myDeleteAll)
            End Get
        End Property

        '指定されたデータ以外のデータを削除する場合に、削除対象として指定されたデータ
        Public Property DeleteNo() As String
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
            Get
                Return (myDeleteNo)
            End Get
        End Property
#End Region

#Region "   Methods   "

        ''' <summary>
        ''' Sharing the immutable strings is enough to give an independent copy.
        ''' </summary>
        Public Function Copy() As CCommonDeleteFlg
            Dim newClass As New CCommonDeleteFlg()

            With newClass
                .DeleteAll = Me.DeleteAll
                .DeleteNo = Me.DeleteNo
            End With

            Return (newClass)
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Either mismatch returns False. The comparison is of text,
        ''' so "1" and "01" count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            With objInfo

                If Me.DeleteAll.Equals(.DeleteAll) = False Then
                    Return (False)
                End If
                If Me.DeleteNo.Equals(.DeleteNo) = False Then
                    Return (False)
                End If

            End With
            Return (True)
        End Function

#End Region

    End Class

End Namespace
