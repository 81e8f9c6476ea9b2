' Holds USB interface settings, Enable, Version and TimeOut, as strings in the InterfaceSetting
' XML namespace. Copy and Equals cover those three fields and must be extended together.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

#Region "Members"
        ''' <summary>
        ''' Empty-string defaults let Copy and Equals run before any value is set.
        ''' </summary>
        Private myEnable As String = ""
        Private myVersion As String = ""
        Private myTimeOut As String = ""
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Version is text, so "2.0" and "2" are different values to Equals.
        ''' </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub

#End Region

#Region "Public Function"
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CUSB
            Dim myCopy As New CUSB
            ' Copying the string references is enough for an independent copy.
            With myCopy
                .Enable = Me.Enable
                .Version = Me.Version
                .TimeOut = Me.TimeOut
            End With
            Return (myCopy)
        End Function
        Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
            ' objInfo must not be Nothing. Enable, Version and TimeOut are compared in that order
            ' with case-sensitive ordinal equality, and the first difference returns False.
            ' Object-typed calls still compare identity, because this method overloads Equals
            ' rather than overriding it.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.Version.Equals(.Version)) Then
                    Return (False)
                End If
                If (Not Me.TimeOut.Equals(.TimeOut)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
