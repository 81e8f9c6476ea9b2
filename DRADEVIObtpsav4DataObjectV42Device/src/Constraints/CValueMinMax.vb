Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CValueMinMax Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CValueMinMax

    ''' <summary>Minimum value</summary>
    Public Property Min() As Int64
        Get
            Return Me.myMin
        End Get
        Set(ByVal value As Int64)
            Me.myMin = value
        End Set
    End Property

    ''' <summary>Maximum value</summary>
    Public Property Max() As Int64
        Get
            Return Me.myMax
        End Get
        Set(ByVal value As Int64)
            Me.myMax = value
        End Set
    End Property

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

        ' Both bounds start at 0, and nothing here checks that Min <= Max. A range with Min 5 and
        ' Max 2 is stored exactly as given.
        Min = 0
        Max = 0

    End Sub
#End Region

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CValueMinMax
        Dim objNew As New CValueMinMax()
        With objNew
            .Min = Me.Min
            .Max = Me.Max
        End With
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
        ' Compares the two Int64 bounds by value. objInfo must not be Nothing, because With
        ' dereferences it.
        With objInfo

            If Me.Min.Equals(.Min) = False Then
                Return False
            End If
            If Me.Max.Equals(.Max) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    Private myMin As Int64
    Private myMax As Int64


End Class
End Namespace
