Option Strict On

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Discrimination Code information class.
    ''' </summary>
    Public Class CDiscriminationCodeinf

#Region " Member "

        ''' <summary>DiscriminationCode member variable</summary>
        Private myDiscriminationCode As String

#End Region

#Region " Constructors & Destructors "

        ''' <summary>
        ''' Initialize a new object.
        ''' </summary>
        Public Sub New()
            ' The code starts empty rather than Nothing, so Equals works on a new instance.
            Me.myDiscriminationCode = ""
        End Sub
#End Region

#Region " Public Method "

        ''' <summary>
        ''' Copy a instance of CDiscriminationCodeinf class to new one.
        ''' </summary>
        ''' <returns>A CDiscriminationCodeinf instance</returns>
        Public Function Copy() As CDiscriminationCodeinf
            Dim objCopy As New CDiscriminationCodeinf

            With objCopy
                ' A single string is copied into a separate instance.
                .DiscriminationCode = Me.DiscriminationCode
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Determines whether an instance of this CDiscriminationCodeinf class is equal to another.
        ''' </summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True : If the two CDiscriminationCodeinf instance are equal. 
        ''' <para>False: If they are different.</para></returns>
        Public Function Equals(ByVal objInfo As CDiscriminationCodeinf) As Boolean
            With objInfo
                ' The comparison is ordinal. A Nothing argument or a Nothing code on this side
                ' throws NullReferenceException.
                If Not (Me.DiscriminationCode.Equals(objInfo.DiscriminationCode)) Then Return False

            End With
            Return True
        End Function

#End Region

#Region " Property "

        ''' <summary>
        ''' Gets or sets the discrimination code.
        ''' </summary>
        Public Property DiscriminationCode() As String
            Get
                Return Me.myDiscriminationCode
            End Get
            Set(ByVal Value As String)
                Me.myDiscriminationCode = Value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' List of Discrimination Code.
    ''' </summary>
    Public Class CDiscriminationCodeList
        Inherits System.Collections.CollectionBase

#Region " Constructor "

        ''' <summary>
        ''' Initialize a new object.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Public Method "

        ''' <summary>
        ''' Gets or sets an item in the collection.
        ''' </summary>
        ''' <param name="index">Index of the item to get or set.</param>
        ''' <value>Value of the item to get or set.</value>
        ''' <returns>An item in the collection.</returns>
        Default Public Property Item(ByVal index As Integer) As CDiscriminationCodeinf
            Get
                ' An index out of range throws ArgumentOutOfRangeException from the underlying
                ' list.
                Return CType(Me.List(index), CDiscriminationCodeinf)
            End Get
            Set(ByVal Value As CDiscriminationCodeinf)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Adds the specified CON into DiscriminationCodeList.
        ''' </summary>
        ''' <param name="value">CON operation is required</param>
        ''' <returns>Position where the item has been added</returns>
        Public Overloads Function Add(ByVal value As CDiscriminationCodeinf) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Gets the index of a specified cDiscriminationCodeinf object.
        ''' </summary>
        ''' <param name="value">cDiscriminationCodeinf operation is required</param>
        ''' <returns>Position if exists, else return negative</returns>
        Public Overloads Function IndexOf(ByVal value As CDiscriminationCodeinf) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which is not overridden, so only the
            ' same instance is found.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert the specified CON into DiscriminationCodeList.
        ''' </summary>
        ''' <param name="index">To where the CON will be moved</param>
        ''' <param name="value">CON operation is required</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CDiscriminationCodeinf)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence of a specified CDiscriminationCodeinf from the DiscriminationCodeList.
        ''' </summary>
        ''' <param name="value">cDiscriminationCodeinf operation is required</param>
        Public Overloads Sub Remove(ByVal value As CDiscriminationCodeinf)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determines if the DiscriminationCodeList contains the specified CON.
        ''' </summary>
        ''' <param name="value">cDiscriminationCodeinf operation is required.</param>
        ''' <returns>Determines if the DiscriminationCodeList contains the specified CON.</returns>
        Public Overloads Function Contains(ByVal value As CDiscriminationCodeinf) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy cDiscriminationCodeinf object to a new instance.
        ''' </summary>
        ''' <returns>A instance of a cDiscriminationCodeinf</returns>
        Public Function Copy() As CDiscriminationCodeList
            Dim objCopy As New CDiscriminationCodeList

            For i As Integer = 0 To (Me.List.Count - 1)
                ' Each element is copied individually. A Nothing element throws
                ' NullReferenceException.
                objCopy.Add(CType(Me.List(i), CDiscriminationCodeinf).Copy())
            Next

            Return objCopy
        End Function

        ''' <summary>
        ''' Determine whether this instance of cDiscriminationCodeinf class is equal to another.
        ''' </summary>
        ''' <param name="objInfo">List to compare</param>
        ''' <returns>True : If the two cDiscriminationCodeinf instance are equal,
        '''          False : If they are different</returns>
        Public Overloads Function Equals(ByVal objInfo As CDiscriminationCodeList) As Boolean
            'In case of invalid data.
            If objInfo Is Nothing Then Return False

            ' A count mismatch returns False before any element is compared.
            If (objInfo.Count <> Me.List.Count) Then
                Return (False)
            End If

            For index As Integer = 0 To (Me.List.Count - 1)
                'Not same.
                If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

#End Region

    End Class

End Namespace
