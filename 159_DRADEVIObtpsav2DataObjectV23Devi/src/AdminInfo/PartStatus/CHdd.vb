' Holds a hard disk's presence flag and status text as two strings for XML serialization. Copy
' moves both into a new instance, and Equals compares Exist and then Status.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' Part status of HDD Information class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")>
    Public Class CHdd

        Private myExist As String
        Private myStatus As String

        ''' <summary>
        ''' Get/Set Exist status( True /False )
        ''' </summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal value As String)
                Me.myExist = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Status (Normal/High Temperature /Warning temperature /Trouble temperature /Temporary Use)
        ''' </summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal value As String)
                Me.myStatus = value
            End Set
        End Property

        ''' <summary>
        ''' The fields have no initializers, so this constructor is where they become ""; without
        ''' it, a new object would hold Nothing and Equals would fail on it.
        ''' </summary>
        Public Sub New()
            Me.myExist = ""
            Me.myStatus = ""
        End Sub

        Public Function Copy() As CHdd

            Dim objInfo As New CHdd
            Dim objTarget = objInfo

            objTarget.Exist = Me.Exist
            objTarget.Status = Me.Status

            Copy = objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean

            Dim objOther As CHdd

            objOther = objInfo

            ' The argument must not be Nothing; Exist is text, so "True" and "true" differ here.
            If Not Me.Exist.Equals(objOther.Exist) Then
                Equals = False
            ElseIf Not Me.Status.Equals(objOther.Status) Then
                Equals = False
            Else
                Equals = True
            End If

        End Function

    End Class

End Namespace
