Imports System.Xml.Serialization


Namespace AdminInfo.Storage

    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CStorage
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Storage information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CStorage

        ''' <summary>
        ''' Ram
        ''' </summary>
        Private myRamList As CRamList


        ''' <summary>
        ''' Ram
        ''' </summary>
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property


        ''' <summary>
        ''' Constractor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            myRamList = New CRamList
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CStorage
            Dim objInfo As New CStorage
            With objInfo
                .RamList = Me.RamList.Copy
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Compare the specified object with the another CStorage object
        ''' </summary>
        ''' <param name="objInfo">The CStorage object to compare</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean

            With objInfo
                'collection
                If Not Me.RamList.Equals(.RamList) Then
                    Return False
                End If

            End With

            Return True
        End Function
    End Class

End Namespace
