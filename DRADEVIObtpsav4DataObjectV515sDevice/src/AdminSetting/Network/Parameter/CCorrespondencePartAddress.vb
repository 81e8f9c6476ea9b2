' Wraps one PfsInfoList under the AdminSetting.Network.Parameter XML namespace so it can be
' serialized, copied and compared as a single parameter. The constructor gives each new instance
' its own empty list. Copy builds a fresh wrapper around the list's own Copy result, and Equals
' hands the whole comparison to the list's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>Corresponding Part Address Parameter class</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CCorrespondencePartAddress
        ''' <summary>Pfs info List Property</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PfsInfoList() As CPfsInfoList
            Get
                Return myPfsInfoList
            End Get
            Set(ByVal Value As CPfsInfoList)
                myPfsInfoList = Value
            End Set
        End Property
        Private myPfsInfoList As CPfsInfoList

        ''' <summary>Create object method</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Created here so that a default-constructed instance, including one XmlSerializer
            ' builds, starts with a list that Copy and Equals can dereference.
            myPfsInfoList = New CPfsInfoList
        End Sub

        ''' <summary>Copy method</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCorrespondencePartAddress
            Dim objInfo As New CCorrespondencePartAddress

            With objInfo
                .PfsInfoList = Me.PfsInfoList.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>Equal method</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCorrespondencePartAddress) As Boolean
            ' There is no Nothing check: a Nothing argument, or a Nothing PfsInfoList on this
            ' instance, raises NullReferenceException.
            With objInfo

                If Not Me.PfsInfoList.Equals(.PfsInfoList) Then
                    Return False
                End If


            End With
            Return True
        End Function

    End Class
End Namespace
