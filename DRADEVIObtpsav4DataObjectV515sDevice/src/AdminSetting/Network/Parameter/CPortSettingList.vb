Option Explicit On
Option Strict On
Imports System.Collections


Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute(typename:="PortInfoList")> _
    Public Class CPortSettingList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPortSetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CPortSetting)
            End Get
            Set(ByVal Value As CPortSetting)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPortSetting) As Integer

            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPortSetting) As Integer

            ' CPortSetting does not override Equals(Object). So IndexOf, Contains and Remove match
            ' only the same object, not an equal one.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPortSetting)

            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPortSetting)

            ' Throws ArgumentException when the object is not in the list.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPortSetting) As Boolean

            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CPortSettingList

            Dim objList As New CPortSettingList()
            For intIndex As Integer = 0 To Me.Count - 1
                objList.Add(CType(Me.Item(intIndex).Copy, CPortSetting))
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Compares values position by position. Nothing or a different count is never equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPortSettingList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
