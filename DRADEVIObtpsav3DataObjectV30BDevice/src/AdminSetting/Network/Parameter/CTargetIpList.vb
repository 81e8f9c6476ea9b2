' Typed wrapper over CollectionBase that keeps CTargetIp entries in insertion order. It adds an
' element-by-element copy and comparison. IndexOf, Contains and Remove go to the inner list, which
' compares by reference, while Equals compares values.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CTargetIpList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CTargetIp
            Get
                ' CType converts the Object held by the inner list. An index outside 0 to Count -
                ' 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CTargetIp)
            End Get
            Set(ByVal Value As CTargetIp)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetIp) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTargetIp) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetIp)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetIp)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetIp) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CTargetIpList
            Dim stObj As New CTargetIpList
            For iCnt As Integer = 0 To Me.Count - 1
                ' Each entry is copied through CTargetIp.Copy, so editing an entry of the copy
                ' leaves this list untouched. A Nothing entry would throw here.
                stObj.Add(Me.Item(iCnt).Copy())
            Next
            Copy = stObj
        End Function

        ''' <summary>
        ''' Both lists must have the same length and match position by position, so [A, B] and [B,
        ''' A] compare unequal. Each pair is checked with the CTargetIp overload, called on
        ''' objInfo's element.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetIpList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iCnt As Integer = 0 To Me.Count - 1
                If objInfo.Item(iCnt).Equals(Me.Item(iCnt)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
