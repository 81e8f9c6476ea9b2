' Carries two delete options as strings, DeleteAll and DeleteNo, with no interpretation of their
' contents. The constructor starts both as "". Copy and the typed Equals work field by field on
' those two values.
Namespace Common
Public Class CCommonDeleteFlg

#Region "Define"
    Private myDeleteAll As String 'Delete all
    Private myDeleteNo As String 'Delete number
#End Region

#Region "Property"

    'Delete all
    Public Property DeleteAll() As String
        Get
            Return Me.myDeleteAll
        End Get
        Set(ByVal value As String)
            Me.myDeleteAll = value
        End Set
    End Property

    'Delete number
    Public Property DeleteNo() As String
        Get
            Return Me.myDeleteNo
        End Get
        Set(ByVal value As String)
            Me.myDeleteNo = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Starting both fields as "" keeps the String.Equals calls in Equals valid for a fresh object.
    ''' </summary>
    Public Sub New()
        Me.myDeleteAll = ""
        Me.myDeleteNo = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Returns a new instance holding the same two string values. DeleteNo is copied as text, so no
    ''' number parsing or range check happens here.
    ''' </summary>
    Public Function Copy() As CCommonDeleteFlg
        Dim objInfo As New CCommonDeleteFlg()
        With objInfo
            'Delete all
            .DeleteAll = Me.DeleteAll
            'Delete number
            .DeleteNo = Me.DeleteNo
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares ordinally, so "05" and "5" count as different DeleteNo values. Returns False at the
    ''' first differing field.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
        With objInfo
            'Delete all
            If Not Me.DeleteAll.Equals(.DeleteAll) Then
                Return False
            End If
            'Delete number
            If Not Me.DeleteNo.Equals(.DeleteNo) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
