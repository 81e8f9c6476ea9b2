' Stores one entry of a key list as four strings: Index, Type, Length and the value exposed as
' StringInfo. CKeyList holds these entries in order and CWep owns that list, so CKey.Copy and
' CKey.Equals are reached from CWep through CKeyList. All four values are kept as text, and Length
' is not checked against the real length of StringInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

#Region "Members"
        ''' <summary>
        ''' Index stays a string and nothing converts it to a number, so the order in CKeyList is
        ''' insertion order, not the order of this value.
        ''' </summary>
        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        ''' <summary>
        ''' This field backs the StringInfo property; XmlSerializer names elements after public
        ''' properties, so it appears as StringInfo rather than under the field name.
        ''' </summary>
        Private myString As String = ""
#End Region

#Region "Property"
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
        Public Property StringInfo() As String
            Get
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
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
        Public Function Copy() As CKey
            ' Strings are immutable, so copying each reference gives an independent key.
            Dim myCopy As New CKey
            With myCopy
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return (myCopy)
        End Function
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            ' objInfo must not be Nothing. Index is compared as text, so "1" and "01" are
            ' different keys, and any differing field returns False.
            With objInfo
                If (Not Me.Index.Equals(.Index)) Then
                    Return (False)
                End If
                If (Not Me.Type.Equals(.Type)) Then
                    Return (False)
                End If
                If (Not Me.Length.Equals(.Length)) Then
                    Return (False)
                End If
                If (Not Me.StringInfo.Equals(.StringInfo)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
