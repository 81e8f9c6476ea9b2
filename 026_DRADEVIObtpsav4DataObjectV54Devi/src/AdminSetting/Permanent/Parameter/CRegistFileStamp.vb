Namespace AdminSetting.Permanent.Parameter

#Region " Class CRegistFileStamp "

    ''' <summary>
    ''' The XML type name is Stamp, not the class name; renaming the class keeps it, editing this
    ''' string changes it.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Stamp")> _
    Public Class CRegistFileStamp

#Region " Members "

        Private myDownloadFileID As String
        Private myEntry As String
        Private myName As String
        Private myImageSize As CWidthHeightSize

#End Region

#Region " Constructor "

        Public Sub New()
            myDownloadFileID = ""
            ' Entry defaults to the text "True"; it is a string, so "true" would not equal it
            ' under Equals.
            myEntry = "True"
            myName = ""
            ' ImageSize starts as an object, not Nothing, because Copy and Equals call methods on
            ' it.
            myImageSize = New CWidthHeightSize
        End Sub

#End Region

#Region " Properties "

        Public Property DownloadFileID() As String
            Get
                Return Me.myDownloadFileID
            End Get
            Set(ByVal Value As String)
                Me.myDownloadFileID = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property ImageSize() As CWidthHeightSize
            Get
                Return Me.myImageSize
            End Get
            Set(ByVal Value As CWidthHeightSize)
                Me.myImageSize = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CRegistFileStamp
            Dim objCopy As New CRegistFileStamp

            With objCopy
                .DownloadFileID = Me.DownloadFileID
                .Entry = Me.Entry
                .Name = Me.Name
                ' ImageSize is copied rather than shared so changing the copy's size leaves the
                ' original alone.
                .ImageSize = Me.ImageSize.Copy()
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' objInfo must not be Nothing, and every field here including ImageSize must be
        ''' non-Nothing, or this throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean

            With objInfo
                If Not DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not ImageSize.Equals(.ImageSize) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

#Region " Class CRegistFileStampList "

    Public Class CRegistFileStampList
        Inherits CollectionBase

#Region "Methods"

        Public Default Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                Return CType(List.Item(index), CRegistFileStamp)
            End Get
            Set(ByVal Value As CRegistFileStamp)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing is rejected with ArgumentNullException, so Copy and Equals never meet a Nothing
        ''' stamp.
        ''' </summary>
        Public Function Add(ByVal value As CRegistFileStamp) As Integer

            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' Matches by reference; a separately built stamp with equal values gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)

            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Throws ArgumentException when this exact stamp is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As CRegistFileStamp)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CRegistFileStampList
            Dim objCopy As New CRegistFileStampList

            For i As Integer = 0 To Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return (objCopy)
        End Function

        ''' <summary>
        ''' Stamps are compared pairwise by position, so order matters; a Nothing argument returns
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function


#End Region

    End Class

#End Region

End Namespace
