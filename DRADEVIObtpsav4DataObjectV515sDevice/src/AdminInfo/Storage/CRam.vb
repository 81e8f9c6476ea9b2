' Holds one RAM entry as three strings (storage type, size, used) with value semantics. Copy
' creates a new entry carrying the same strings. Equals compares storage type, size and used in
' that order with ordinal, case-sensitive string equality and stops at the first difference.
' CRamList builds on both methods, and the XmlType attribute sets the XML namespace that
' XmlSerializer uses for the type.
Namespace AdminInfo.Storage
    ''' <summary>
    ''' Ram Item
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
    Public Class CRam
        
#Region " Private Var "
        ''' <summary>
        ''' Values are stored exactly as given and never parsed, so "1024" and "1024MB" count as
        ''' different sizes.
        ''' </summary>
        Private myStorageType As String
        Private mySize As String
        Private myUsed As String
#End Region

#Region " Public Property "
        ''' <summary>
        ''' StorageType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StorageType() As String
            Get
                StorageType = myStorageType
            End Get
            Set(ByVal value As String)
                myStorageType = value
            End Set
        End Property

        ''' <summary>
        ''' Size
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Size() As String
            Get
                Size = mySize
            End Get
            Set(ByVal value As String)
                mySize = value
            End Set
        End Property

        ''' <summary>
        ''' Used
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Used() As String
            Get
                Used = myUsed
            End Get
            Set(ByVal value As String)
                myUsed = value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' Public constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting at "" means Equals can run on a new entry without hitting a Nothing
            ' receiver; assigning Nothing through a property later removes that guarantee.
            myStorageType = ""
            mySize = ""
            myUsed = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Copy the class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRam
            Dim objResult As CRam = New CRam
            With objResult
                ' Passing the same string references is enough for an independent copy because
                ' .NET strings are immutable.
                .StorageType = StorageType
                .Size = Size
                .Used = Used
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                ' objInfo must be non-Nothing since .StorageType dereferences it. A Nothing field
                ' on this side throws, while one on the other side only returns False. Example:
                ' "DDR" against "ddr" gives False.
                If Not StorageType.Equals(.StorageType) Then
                    Return False
                End If
                If Not Size.Equals(.Size) Then
                    Return False
                End If
                If Not Used.Equals(.Used) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region


    End Class
End Namespace
