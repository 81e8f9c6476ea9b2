' Holds parallel-port interface settings as four strings, Enable, Mode, ProductID and TimeOut, in
' the InterfaceSetting XML namespace. Values are stored as assigned, with no checks. Copy and
' Equals list the same four fields, so a new field must be added to both.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

#Region "Members"
        ''' <summary>
        ''' The defaults are empty strings rather than Nothing, so Copy and Equals can run on a
        ''' fresh instance.
        ''' </summary>
        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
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
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut is kept as text; no unit or numeric range is applied to it.
        ''' </summary>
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
        Public Function Copy() As CParallel
            ' Only strings are involved, so the copy shares no mutable state with this object.
            Dim myCopy As New CParallel
            With myCopy
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With
            Return (myCopy)
        End Function
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            ' objInfo must not be Nothing. Fields are checked in declaration order with ordinal,
            ' case-sensitive equality, and the first mismatch returns False; for example, a
            ' TimeOut of "30" against "030" is unequal.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.Mode.Equals(.Mode)) Then
                    Return (False)
                End If
                If (Not Me.ProductID.Equals(.ProductID)) Then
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
