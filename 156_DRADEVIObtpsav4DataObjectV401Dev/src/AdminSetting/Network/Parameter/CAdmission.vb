' Holds address-filtering admission settings for XML serialization: an enable flag stored as
' "True"/"False" text and a list of address ranges. Copy and Equals work member by member and hand
' the range list to its own Copy and Equals. GetItemByIndex finds a range by its Index text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' CAdmissionクラスの定義を行います.
    ''' </summary>
    ''' <remarks>Filtering AddressRange List情報セット用オブジェクト</remarks>
    <XmlType("Admission")> _
    Public Class CAdmission
        Inherits Object

#Region "Member"

        ''' <summary>
        ''' The default "False" matches the text that the IsEnable setter writes through CStr.
        ''' </summary>
        Private myEnable As String = "False"
        Private myAddressRangeList As New CFilteringAddressRangeList()

#End Region

#Region "Declare"

        Public Const AddressRangeList_MAX As Integer = 5

#End Region

#Region "Property"
        ''' <summary>Filtering Enable 情報取得用オブジェクト プロパティ</summary>
        ''' <value>Filtering Enable 情報をセットする場合に指定します.</value>
        ''' <returns>Filtering Enable 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Enable = myEnable
            End Get
        End Property

        ''' <summary>Filtering Address Range List 情報取得用オブジェクト プロパティ</summary>
        ''' <value>Filtering Address Range List 情報をセットする場合に指定します.</value>
        ''' <returns>Filtering Address Range List 情報を返します.</returns>
        ''' <remarks></remarks>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
            Get
                AddressRangeList = myAddressRangeList
            End Get
        End Property
#End Region

#Region "Method"
        ''' <summary>CAdmissionクラスの新しいインスタンスを初期化します.</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>CAdmissionクラスの複製を生成します.</summary>
        ''' <returns>CAdmissionクラスの複製を返します.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            ' The enable string is assigned directly, and the range list is replaced by its own
            ' Copy.
            Dim objNew As New CAdmission()
            With objNew
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy()
            End With
            Copy = objNew
        End Function

        ''' <summary>CAdmissionクラスの内容を比較します.</summary>
        ''' <param name="objInfo">比較するCAdmissionクラスのインスタンスを指定します.</param>
        ''' <returns>内容が一致する場合 True , 一致しない場合Falseを返します.</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' Returns False if Enable differs, so the range lists are compared only when the flags
            ' match.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.AddressRangeList.Equals(.AddressRangeList)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Optionエレメントの利用可否情報のプロパティ</summary>
        ''' <value>Optionエレメントの利用可否情報を指定する場合に指定します.</value>
        ''' <returns>Optionエレメントの利用可否情報を返します.</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' CStr stores "True" or "False".
                myEnable = CStr(value)
            End Set
            Get
                ' CBool parses the stored text. Text it cannot convert raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property

        ''' <summary>指定IndexのCFilteringAddressRangeオブジェクト取得メソッド</summary>
        ''' <param name="_Index">取得対象のオブジェクトのIndex情報を取得します.</param>
        ''' <returns>取得できた場合、オブジェクトを返します.取得できない場合は Nothingを返します.</returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            ' Returns the first range whose Index equals the argument as text. The comparison is
            ' of strings, not numbers, so "2" does not match "02". It returns Nothing when no
            ' range matches or the list is empty.
            For nCnt As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(nCnt).Index = _Index Then
                    Return myAddressRangeList(nCnt)
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
