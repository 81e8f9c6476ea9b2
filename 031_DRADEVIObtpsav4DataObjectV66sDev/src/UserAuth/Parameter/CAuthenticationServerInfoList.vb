Namespace UserAuth.Parameter
    ''' <summary>
    ''' Typed collection of authentication server records built on CollectionBase. The XmlType name
    ''' fixes the serialized element name, so renaming the class does not change the XML.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

#Region "Method"

        ''' <summary>
        ''' Access information on currently selected item. 
        ''' </summary>
        ''' <value>Item index</value>
        ''' <returns>The information on currently selected item.</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' The cast throws InvalidCastException if something other than a
                ' CAuthenticationServerInfo was put in through the untyped IList. An index outside
                ' 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Register authentication server information. 
        ''' </summary>
        ''' <param name="value">Instance of authentication server information.</param>
        ''' <returns>Index of information collection</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Search authentication server information. 
        ''' </summary>
        ''' <param name="value">Instance of authentication server information.</param>
        ''' <returns>Index of information collection</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' Matching uses Object.Equals, which the element type overloads but does not override.
            ' A field-for-field copy is therefore not found; only the same instance is.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert authentication server information. 
        ''' </summary>
        ''' <param name="index">Index of information collection</param>
        ''' <param name="value">Instance of authentication server information.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove authentication server information. 
        ''' </summary>
        ''' <param name="value">Instance of authentication server information.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' Matches by reference, like IndexOf. CollectionBase throws ArgumentException when the
            ' instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Confirmation of authentication server information.
        ''' </summary>
        ''' <param name="value">Instance of authentication server information.</param>
        ''' <returns>Confirmation of existance.</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Create a collection copy. 
        ''' </summary>
        ''' <returns>The collection copy.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objCopy As New CAuthenticationServerInfoList

            For intIndex As Integer = 0 To Me.Count - 1
                ' Each element is copied through its own Copy, so editing the copy never touches
                ' this list's records. Element order is kept.
                objCopy.Add(Me.Item(intIndex).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Comparing information on same kind. 
        ''' </summary>
        ''' <param name="objInfo">The instance of information on same kind.</param>
        ''' <returns>Result(True:Equals/False:Not equals)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Compared position by position, so the same servers in a different order are not
            ' equal.
            For intIndex As Integer = 0 To Me.Count - 1
                If objInfo(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Confirmation of error information existance. 
        ''' </summary>
        ''' <returns>Result(True:Error information existance/False:No error information)</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' An empty list reports no error.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Confirmation of edited information existance. 
        ''' </summary>
        ''' <returns>Result(True:Edited information existance/False:No edited information)</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' An empty list reports no edits.
            For intIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(intIndex).IsEdited()) = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class

End Namespace
