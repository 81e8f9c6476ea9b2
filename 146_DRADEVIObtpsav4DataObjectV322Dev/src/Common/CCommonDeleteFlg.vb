Namespace Common
#Region "CCommonDeleteFlg"
    ''' <summary>
    ''' Holds DeleteAll and DeleteNo as raw strings; this class neither parses nor validates them.
    ''' </summary>
    Public Class CCommonDeleteFlg

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty defaults keep Equals from throwing on a new instance.
            myDeleteAll = ""
            myDeleteNo = ""
        End Sub
#End Region

#Region "Property"

        ''' <summary>Delete All</summary>
        Private myDeleteAll As String
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal value As String)
                myDeleteAll = value
            End Set
        End Property

        ''' <summary>Delete No</summary>
        Private myDeleteNo As String
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal value As String)
                myDeleteNo = value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonDeleteFlg</returns>
        Function Copy() As CCommonDeleteFlg
            ' Copying string references is enough because strings cannot be changed in place.
            Dim ret As New CCommonDeleteFlg
            With ret
                .DeleteAll = Me.DeleteAll
                .DeleteNo = Me.DeleteNo

            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            ' Both fields must match exactly, with an ordinal, case-sensitive comparison. A
            ' Nothing field on this side throws, and objInfo must not be Nothing.
            With objInfo
                'DeleteAll   
                If DeleteAll.Equals(.DeleteAll) = False Then
                    Return False
                End If

                'DeleteNo   
                If DeleteNo.Equals(.DeleteNo) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
