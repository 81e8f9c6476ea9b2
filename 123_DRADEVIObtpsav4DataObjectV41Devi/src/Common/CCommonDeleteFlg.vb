' Holds two deletion settings as strings, DeleteAll and DeleteNo, with Copy and Equals. Both start
' empty, are copied by assignment and are compared exactly, one after the other.
Imports System

Namespace Common

    Public Class CCommonDeleteFlg

#Region "Attribute"

        ''' <summary>
        ''' DeleteAll
        ''' </summary>
        Private myDeleteAll As String = ""

        ''' <summary>
        ''' DeleteNo
        ''' </summary>
        Private myDeleteNo As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' DeleteAll
        ''' </summary>
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                ' Any string, including Nothing, is stored as given. A Nothing here makes Equals
                ' throw when it calls Me.DeleteAll.Equals.
                myDeleteAll = Value
            End Set
        End Property

        ''' <summary>
        ''' DeleteNo
        ''' </summary>
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonDeleteFlg
            ' The two strings are shared by reference, which is harmless since strings cannot be
            ' changed in place.
            Dim objDFV41 As New CCommonDeleteFlg
            With objDFV41
                .DeleteAll = Me.DeleteAll
                .DeleteNo = Me.DeleteNo
            End With
            Copy = objDFV41
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal, so a DeleteNo of "01" does not
            ' equal "1".
            With objInfo
                If Me.DeleteAll.Equals(.DeleteAll) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.DeleteNo.Equals(.DeleteNo) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
#End Region

    End Class

End Namespace
