' Groups a storage record and a hard-disk list into one XML-serializable unit. Copy builds a fresh
' instance from each part's own Copy, and Equals compares the two parts in turn. Both fields start
' as new objects, so a freshly built instance can be copied or compared without first assigning
' its parts.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Storage information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo")>
    Public Class CStorageInf

        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList


        ''' <summary>
        ''' Get/Set Storage
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Storage() As Storage.CStorage
            Get
                Return Me.myStorage
            End Get
            Set(ByVal value As Storage.CStorage)
                Me.myStorage = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set HardDisk information list
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return Me.myHardDiskList
            End Get
            Set(ByVal value As Storage.CHardDiskList)
                Me.myHardDiskList = value
            End Set
        End Property


        '
        ' Construcor
        '
        Public Sub New()

        End Sub


        ''
        '' Operator
        ''
        Public Function Copy() As CStorageInf

            Dim objInfo As New CStorageInf
            Dim objTarget = objInfo

            ' Each part is duplicated through its own Copy rather than assigned, so the result
            ' does not hold the same Storage or HardDiskList instances as the source.
            objTarget.Storage = Me.Storage.Copy()
            objTarget.HardDiskList = Me.HardDiskList.Copy()

            Copy = objInfo

        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

            Dim objOther As CStorageInf

            objOther = objInfo


            ' The argument must not be Nothing; Storage is checked first, and HardDiskList is only
            ' compared when Storage matched.
            If Not (Me.Storage.Equals(objOther.Storage)) Then
                Equals = False
            ElseIf Not (Me.HardDiskList.Equals(objOther.HardDiskList)) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
