' Wraps a list of ReferLicenceGroup entries and renders it as tab-separated text for package
' export. In XML, the list becomes an array of unqualified ReferLicenceGroup elements. The
' constructor starts with an empty list, and Copy and Equals hand off to the list's own Copy and
' Equals. The shared constructor sets up three column names once. GetPackageHeader joins those
' names with tabs, and GetPackageDataRecord emits one field per name in the same order, so any new
' column needs both a name and a field.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 参照権限設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CReferLicenceSetting

#Region "変数"
        ''' <summary>
        ''' Starts as an empty list; Copy, Equals and the record method all dereference it directly.
        ''' </summary>
        Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ReferLicenceGroupList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem(ElementName:="ReferLicenceGroup", Type:=GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
            Get
                Return myReferLicenceGroupList
            End Get
            Set(ByVal Value As Parameter.CReferLicenceGroupList)
                myReferLicenceGroupList = Value
            End Set
        End Property

#End Region

#Region "パブリックメソッド(コンストラクタ)"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            myReferLicenceGroupList = New Parameter.CReferLicenceGroupList()
        End Sub
#End Region

#Region "パブリックメソッド(その他)"
        ''' <summary>
        ''' 参照権限設定クラスの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReferLicenceSetting
            Dim myObject As New CReferLicenceSetting()
            With myObject
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトの値を比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>EqualならTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because its list is read inside the With block.
                If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then Return False
                Return True
            End With
        End Function
#End Region

#Region "パブリック CSV作成用 メソッド"
        ''' <summary>
        ''' Column names filled by the shared constructor; their order must match the field order in
        ''' GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection = New StringCollection()

        Shared Sub New()
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferGroupName")
            m_PackageDataName.Add("ReferPossibleLevel")
        End Sub

        ''' <summary>
        ''' CSV ヘッダー 出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            ' All names except the last are followed by a tab, and the last is appended alone,
            ' giving "ReferGroupNo<TAB>ReferGroupName<TAB>ReferPossibleLevel". Indexing Count - 1
            ' needs at least one name, which the shared constructor provides.
            For i = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName(i) + vbTab)
            Next
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return result.ToString
        End Function

        ''' <summary>
        ''' CSV値　出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim result As StringBuilder = New StringBuilder()
            Dim subResult As StringBuilder = New StringBuilder()
            Dim i As Integer

            ' Each field joins one property across all groups in list order, with ":" between
            ' values: the loop writes values followed by a separator, and the If writes the final
            ' one. Example: groups (1, A, X) and (2, B, Y) yield "1:2<TAB>A:B<TAB>X:Y".
            For i = 0 To Me.ReferLicenceGroupList.Count - 2
                subResult.Append(Me.ReferLicenceGroupList(i).ReferGroupNo & ":")
            Next
            ' For an empty list, the loop range 0 To -2 runs no passes and this branch is skipped,
            ' so the record is two tabs around three empty fields.
            If Me.ReferLicenceGroupList.Count > 0 Then
                subResult.Append(Me.ReferLicenceGroupList(Me.ReferLicenceGroupList.Count - 1).ReferGroupNo)
            End If
            result.Append(subResult.ToString() + vbTab)
            ' Empties the builder before it is reused; otherwise the group names would be appended
            ' after the numbers.
            subResult.Remove(0, subResult.Length)

            For i = 0 To Me.ReferLicenceGroupList.Count - 2
                subResult.Append(Me.ReferLicenceGroupList(i).ReferGroupName & ":")
            Next
            If Me.ReferLicenceGroupList.Count > 0 Then
                subResult.Append(Me.ReferLicenceGroupList(Me.ReferLicenceGroupList.Count - 1).ReferGroupName)
            End If
            result.Append(subResult.ToString() + vbTab)
            subResult.Remove(0, subResult.Length)

            For i = 0 To Me.ReferLicenceGroupList.Count - 2
                subResult.Append(Me.ReferLicenceGroupList(i).ReferPossibleLevel & ":")
            Next
            If Me.ReferLicenceGroupList.Count > 0 Then
                subResult.Append(Me.ReferLicenceGroupList(Me.ReferLicenceGroupList.Count - 1).ReferPossibleLevel)
            End If
            ' The final field carries no trailing tab, in line with the header.
            result.Append(subResult.ToString())

            Return result.ToString
        End Function
#End Region

    End Class

End Namespace
