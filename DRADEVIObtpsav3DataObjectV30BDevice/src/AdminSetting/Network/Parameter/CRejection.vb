' Holds a rejection setting made of an enable flag kept as the text "True" or "False" and a list
' of address ranges. The flag starts as "False" and the list as a new instance. IsEnable converts
' between that text and a Boolean. Copy and Equals hand the list work to
' CFilteringAddressRangeList, and GetItemByIndex looks up a range by its Index text.
Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CRejection

    #Region " Member "
        Private myEnable As String = "False"
        Private myAddressRangeList As New CFilteringAddressRangeList
    #End Region

    #Region " Const "
        Public Const AddressRangeList_MAX As Integer = 5
    #End Region

    #Region " Property "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set

        End Property

        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on implicit String-to-Boolean conversion: "True" or "False" in any case,
                ' or a numeric string, converts. Other text, such as "", throws
                ' InvalidCastException.
                Return Me.Enable
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False", which keeps Enable in a form the
                ' getter can convert back.
                Me.Enable = value
            End Set
        End Property


    #End Region

    #Region " Public Method "


        Public Function Copy() As CRejection

            Dim objInfo As New CRejection()
            With objInfo
                .Enable = Me.Enable
                ' Uses the list's own Copy instead of assigning the same reference.
                .AddressRangeList = Me.AddressRangeList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンス　比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(objInfo As CRejection) As Boolean

            With objInfo
                ' Enable is compared as text, so "true" and "True" differ even though IsEnable
                ' reads both as True. A Nothing argument throws NullReferenceException here.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If
            End With

            Return True
        End Function

        '----------------------------------------------------------------------
        ' Name   : GetItemByIndex
        ' Inputs : IndexNO
        ' Return : CFilteringAddressRange
        ' Summary: Indexを元にデータを取得する
        '----------------------------------------------------------------------
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            ' Scans in list order and returns the first range whose Index matches, or Nothing when
            ' none matches or the list has no items.
            For iIndex As Integer = 0 To Me.myAddressRangeList.Count - 1
                If (Me.myAddressRangeList.Item(iIndex).Index = _Index) Then
                    Return Me.myAddressRangeList.Item(iIndex)
                End If
            Next

            Return Nothing
        End Function

    #End Region

    End Class
End Namespace
