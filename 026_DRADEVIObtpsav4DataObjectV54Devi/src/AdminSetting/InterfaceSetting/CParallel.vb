' Parallel-port settings kept as four strings, following the same Copy and Equals pattern as the
' other interface classes here. Copy duplicates every property. Equals compares them ordinally in
' declaration order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Private myMode As String = ""
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal value As String)
                Me.myMode = value
            End Set
        End Property

        ' UPDATE 2005/12/26
        Private myProductID As String = ""
        ''' <summary>
        ''' ProductID and TimeOut start as empty strings and are serialized, copied and compared
        ''' exactly like Enable and Mode.
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        ' UPDATE 2005/12/26
        Private myTimeOut As String = ""
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fills a new CParallel from this one; each field is an immutable string, so the result
        ''' does not change when this object does.
        ''' </summary>
        Public Function Copy() As CParallel
            Copy = New CParallel()
            With Copy
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
        End Function

        ''' <summary>
        ''' Returns True only when Enable, Mode, ProductID and TimeOut all match exactly; for
        ''' example TimeOut "30" against "30 " is False, since no trimming is done. objInfo must not
        ''' be Nothing, and none of this object's properties may be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Mode.Equals(.Mode) = False Then
                    Return False
                End If

                ' UPDATE 2005/12/26
                If Me.ProductID.Equals(.ProductID) = False Then
                    Return False
                End If

                ' UPDATE 2005/12/26
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class

End Namespace
