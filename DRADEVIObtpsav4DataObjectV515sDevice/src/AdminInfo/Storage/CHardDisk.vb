' Holds one hard-disk entry as three free-form strings (name, size, used) and gives it value
' semantics. Copy builds a new entry with the same strings. Equals compares name, size and used in
' that order with ordinal, case-sensitive string equality and stops at the first difference.
' CHardDiskList builds its own Copy and Equals on these two methods. The XmlType attribute sets
' the XML namespace that XmlSerializer uses for the type.
Namespace AdminInfo.Storage
    ''' <summary>
    ''' Hdd item
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
    Public Class CHardDisk

#Region " Private Var "
        ''' <summary>
        ''' None of the three values is parsed or validated here, so Size and Used hold whatever
        ''' text the caller sets; "500" and "500 GB" are different values to Equals.
        ''' </summary>
        Private myName As String
        Private mySize As String
        Private myUsed As String
#End Region

#Region " Public Property "
        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal value As String)
                myName = value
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
            ' Every field starts at "" rather than Nothing, so Equals can call String.Equals on a
            ' freshly built entry without a NullReferenceException; a setter can still store
            ' Nothing afterwards.
            myName = ""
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
        Public Function Copy() As CHardDisk
            Dim objResult As CHardDisk = New CHardDisk
            With objResult
                ' .NET strings are immutable, so handing the same string references to the new
                ' entry still leaves the two entries independent.
                .Name = Name
                .Size = Size
                .Used = Used
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded Equals(method)
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
            With objInfo
                ' objInfo must not be Nothing because .Name dereferences it. A Nothing field on
                ' this side throws, while a Nothing field on the other side only yields False.
                ' Example: Name "C:" against "c:" returns False.
                If Not Name.Equals(.Name) Then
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
