' Describes one IP address range for address filtering, an index plus start and end addresses, all
' kept as text for XML serialization. Copy and Equals work field by field over all three strings.
' ClearRange resets only the two addresses, so a cleared range keeps its index and is not equal to
' a newly constructed one.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CFilteringAddressRange

        ''' <summary>
        ''' All three fields start as "", which differs from the value ClearRange writes; a new
        ''' range and a cleared range therefore compare unequal.
        ''' </summary>
        Dim myIndex As String = ""
        Dim myStartAddress As String = ""
        Dim myEndAddress As String = ""
        ''' <summary>
        ''' The reset value ClearRange writes into both address fields, written in dotted address
        ''' form.
        ''' </summary>
        Private Const INITIAL_RANGE As String = "0.0.0.0"

        '*** メンバープロパティ ***
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        '開始アドレス
        Public Property StartAddress() As String
            Get
                Return myStartAddress
            End Get
            Set(ByVal value As String)
                myStartAddress = value
            End Set
        End Property

        '終了アドレス
        Public Property EndAddress() As String
            Get
                Return myEndAddress
            End Get
            Set(ByVal value As String)
                myEndAddress = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFilteringAddressRange
            ' A new instance is built through the properties; the three strings are copied as
            ' given, and since strings are immutable the copy can be changed separately.
            Dim objInfo As New CFilteringAddressRange
            With objInfo
                .Index = Me.Index
                .StartAddress = Me.StartAddress
                .EndAddress = Me.EndAddress
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFilteringAddressRange) As Boolean
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.StartAddress.Equals(.StartAddress) = False Then
                    Return False
                End If
                If Me.EndAddress.Equals(.EndAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>内容の初期化</summary>
        ''' <remarks></remarks>
        Public Sub ClearRange()
            ' Index is left as it was, so a range stays at its position in the list while its
            ' addresses are reset.
            myStartAddress = INITIAL_RANGE
            myEndAddress = INITIAL_RANGE
        End Sub
    End Class
End Namespace
