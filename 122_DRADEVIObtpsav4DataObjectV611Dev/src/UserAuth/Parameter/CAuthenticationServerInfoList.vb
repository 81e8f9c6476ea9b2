' Typed list of authentication server entries built on CollectionBase. Copy deep-copies each
' entry, Equals compares counts and then entries pairwise in order, and IsError and IsEdited
' report whether any entry is in those states. An empty list reports False from both.
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <System.Xml.Serialization.XmlTypeAttribute( _
        TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase


#Region "public properties"

        ''' <summary>
        ''' The index is zero-based; out-of-range values throw from the underlying list, and Get
        ''' casts each element back to the entry type.
        ''' </summary>
        Default Public Property Item( _
                    ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal Value As CAuthenticationServerInfo)
                List(index) = Value
            End Set
        End Property

#End Region

#Region "methods"

        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each element goes through the entry's own Copy, so the new list shares no entries with
        ''' this one.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objDest As New CAuthenticationServerInfoList()

            For i As Integer = 0 To (Me.Count - 1) Step 1
                objDest.Add(Me.Item(i).Copy())

            Next

            Return objDest

        End Function

        ''' <summary>
        ''' Order matters: the same entries in a different order compare unequal. Entry EditFlags
        ''' are ignored, following the entry Equals.
        ''' </summary>
        Public Overloads Function Equals( _
            ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 Step 1

                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' Stops at the first entry in an error state.
        ''' </summary>
        Public Function IsError() As Boolean

            For i As Integer = 0 To Me.Count - 1 Step 1

                If Me.Item(i).IsError Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' Stops at the first modified, appended or deleted entry.
        ''' </summary>
        Public Function IsEdited() As Boolean

            For i As Integer = 0 To Me.Count - 1 Step 1

                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False

        End Function

#End Region

    End Class

End Namespace
