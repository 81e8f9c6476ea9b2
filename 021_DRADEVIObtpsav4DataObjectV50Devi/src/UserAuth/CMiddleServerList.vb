' A strongly typed collection of CMiddleServerControl built on CollectionBase: each member casts
' to or from that type and forwards to the protected List. Order matters throughout: Copy keeps
' it, and Equals compares elements position by position.
Option Strict On
Option Explicit On 


Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' Uses the same XML namespace as CMiddleServerInf, which holds this list.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

#Region " Public Member Functions "

        ''' <summary>
        ''' CX^X
        ''' </summary>
        ''' <param name="index">CfbNX</param>
        ''' <returns>R}h</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException, and DirectCast
                ' requires the stored item to be a CMiddleServerControl.
                Return DirectCast(List(index), CMiddleServerControl)
            End Get
            Set(ByVal value As CMiddleServerControl)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' XgÉoÏÉÇÁ
        ''' </summary>
        ''' <param name="value">R}h</param>
        ''' <returns>CfbNX</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            ' Returns the zero-based position of the new item, which is the Count before the call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' XgÉoÏXfbNXæ¾
        ''' </summary>
        ''' <param name="value">R}h</param>
        ''' <returns>CfbNX</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            ' Returns -1 when the item is not in the list.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' XgXÉoÏÇÁ
        ''' </summary>
        ''' <param name="index">Xfbws</param>
        ''' <param name="value">R}h</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            ' An index equal to Count appends; a negative index or one larger than Count throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' XgÆé¦ÉoÏ
        ''' </summary>
        ''' <param name="value">R}h</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CMiddleServerControl)
            ' Through CollectionBase's List, removing an item that is not present throws
            ' ArgumentException instead of doing nothing.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' XgÉoÏ·
        ''' </summary>
        ''' <param name="value">R}h</param>
        ''' <returns><c>True</c>:w·êçÇ<br/>
        ''' <c>False</c>:w·êçÈ</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ÇîõÇ¶Ç˚R}hXg
        ''' </summary>
        ''' <returns>ÇîõÇ¶Ç˚R}hXg</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            Dim mySelf As CMiddleServerList = New CMiddleServerList()

            ' Copies each element through its own Copy, in index order, so the new list holds new
            ' element objects in the same positions. An empty list yields an empty list.
            For intLoopCnt As Integer = 0 To Me.Count - 1
                mySelf.Add(Me.Item(intLoopCnt).Copy())
            Next intLoopCnt

            Return mySelf
        End Function

        ''' <summary>
        ''' XgÌf[^rÈmF[EC
        ''' </summary>
        ''' <param name="objInfo">XgÌÎÛf[^</param>
        ''' <returns><c>True</c>: XgÌf[^ìí<br/> 
        ''' <c>False</c>: XgÌf[^ÙÈé</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' A Nothing argument compares as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A Count mismatch returns False before any element is compared, and two empty lists
            ' are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intLoopCnt As Integer = 0 To Me.Count - 1
                ' Compares element by element by position. Example: lists [A, B] and [B, A] return
                ' False at index 0.
                If objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)) = False Then
                    Return False
                End If
            Next intLoopCnt

            Return True
        End Function

#End Region

    End Class

End Namespace
