Option Strict On

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CustomPaper of common setting.
    ''' </summary>
    Public Class CCustomPaperData

#Region " Member "
        ' カスタム用紙の情報
        ' Custom paper information
        Private myIndex As String
        Private myName As String
        Private myMediaType As String

#End Region

#Region " Constructors & Destructors "
        ''' <summary>
        ''' Initialize a new object.
        ''' </summary>
        Public Sub New()
            ' Index starts at "1" rather than empty. Name and MediaType start empty so that Equals
            ' can run on them.
            Me.myIndex = "1"
            Me.myName = ""
            Me.myMediaType = ""
        End Sub
#End Region

#Region " Public Method "
        ''' <summary>
        ''' Copy a CustomPaperData instance to new one.
        ''' </summary>
        ''' <returns>A CustomPaperData instance</returns>
        Public Function Copy() As CCustomPaperData
            ' All three strings are copied into a separate instance.
            Dim objCopy As New CCustomPaperData

            With objCopy
                .Index = Me.Index
                .Name = Me.Name
                .MediaType = Me.MediaType
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Determines whether an instance of this CustomPaperData class is equal to another.
        ''' </summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True : If the two CustomPaperData instance are equal. 
        ''' <para>False: If they are different.</para></returns>
        Public Function Equals(ByVal objInfo As CCustomPaperData) As Boolean
            ' objSrc is only a second reference to objInfo. A Nothing argument throws
            ' NullReferenceException at the first comparison.
            Dim objSrc As CCustomPaperData

            objSrc = objInfo

            With Me
                ' Index is compared as text, so "1" and "01" are different. Name and MediaType are
                ' compared case-sensitively.
                If Not (.Index.Equals(objSrc.Index)) Then Return False
                If Not (.Name.Equals(objSrc.Name)) Then Return False
                If Not (.MediaType.Equals(objSrc.MediaType)) Then Return False
            End With

            Return True

        End Function

#End Region

#Region " Property "
        ''' <summary>
        ''' Gets or sets the Index attribute. 
        ''' </summary>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                ' No validation is done, so any string is stored, including Nothing. A Nothing
                ' value later makes Equals throw.
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Name attribute. 
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the MediaType attribute. 
        ''' </summary>
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal Value As String)
                Me.myMediaType = Value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>List of Custom Paper Data.</summary>
    Public Class CCustomPaperDataList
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

        ''' <summary>Gets or sets an item in the collection.</summary>
        ''' <param name="index">Index of the item to get or set.</param>
        ''' <value>Value of the item to get or set.</value>
        ''' <returns>An item in the collection.</returns>
        Default Public Property Item(ByVal index As Integer) As CCustomPaperData
            Get
                ' An index out of range throws ArgumentOutOfRangeException from the underlying
                ' list.
                Return CType(Me.List(index), CCustomPaperData)
            End Get
            Set(ByVal Value As CCustomPaperData)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>Adds the specified CustomPaperData into CustomPaperList.</summary>
        ''' <param name="value">CustomPaperData operation is required</param>
        ''' <returns>Position where the item has been added</returns>
        Public Overloads Function Add(ByVal value As CCustomPaperData) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>Gets the index of a specified CustomPaperData object.</summary>
        ''' <param name="value">CustomPaperData operation is required</param>
        ''' <returns>Position if exists, else return negative</returns>
        Public Overloads Function IndexOf(ByVal value As CCustomPaperData) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which is not overridden, so they
            ' find the same instance only, not an equal copy.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>Insert the specified CustomPaperData into CustomPaperList</summary>
        ''' <param name="index">To where the CustomPaperData will be moved</param>
        ''' <param name="value">CustomPaperData operation is required</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CCustomPaperData)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specified CustomPaperData from the CustomPaperList</summary>
        ''' <param name="value">CustomPaperData operation is required</param>
        Public Overloads Sub Remove(ByVal value As CCustomPaperData)
            Me.List.Remove(value)
        End Sub

        ''' <summary>Determines if the CustomPaperList contains the specified CustomPaperData.</summary>
        ''' <param name="value">CustomPaperData operation is required.</param>
        ''' <returns>Determines if the CustomPaperList contains the specified CustomPaperData.</returns>
        Public Overloads Function Contains(ByVal value As CCustomPaperData) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>Copy cCustomPaperData object to a new instance.</summary>
        ''' <returns>A instance of a cCustomPaperData</returns>
        Public Function Copy() As CCustomPaperDataList
            Dim objCopy As New CCustomPaperDataList

            For i As Integer = 0 To (Me.List.Count - 1)
                ' Each element is copied individually. A Nothing element throws
                ' NullReferenceException.
                objCopy.Add(CType(Me.List(i), CCustomPaperData).Copy())
            Next

            Return objCopy
        End Function

        ''' <summary>
        ''' Determine whether this instance of cCustomPaperData class is equal to another.
        ''' </summary>
        ''' <param name="objInfo">CustomPaperData information will be compare</param>
        ''' <returns>True : If the two cCustomPaperData instance are equal,
        '''          False : If they are different</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaperDataList) As Boolean
            ' In case of invalid data.(1)
            If objInfo Is Nothing Then Return False

            ' The comparison is positional, so the same papers in another order are not equal.
            If (objInfo.Count <> Me.List.Count) Then
                Return (False)
            End If

            For index As Integer = 0 To (Me.List.Count - 1)
                ' Not same.(2)
                If Not (objInfo.Item(index).Equals(Me.Item(index))) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function

#End Region

    End Class

End Namespace
