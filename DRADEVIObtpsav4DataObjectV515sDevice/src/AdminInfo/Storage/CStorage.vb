' Wraps the RAM list as one storage section and passes Copy and Equals straight through to
' CRamList, so the copy is deep and the comparison runs item by item.
Namespace AdminInfo.Storage

    ''' <summary>
    ''' Storage Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
    Public Class CStorage

#Region " Private Var "
        Private myRamList As CRamList
#End Region

#Region " Public Var "
        ''' <summary>
        ''' Ram items
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RamList() As CRamList
            Get
                RamList = myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' <summary>
        ''' Public constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The list is created here so RamList is non-Nothing for Copy and Equals, which both
            ' dereference it without a check.
            myRamList = New CRamList
        End Sub
#End Region

#Region " Public Methods "

        Public Function Copy() As CStorage
            Dim objResult As CStorage = New CStorage
            With objResult
                .RamList = RamList.Copy
            End With
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                ' A Nothing objInfo throws at .RamList, while a Nothing list inside objInfo makes
                ' CRamList.Equals return False.
                If Not RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
