' Defines the XML message types for a bulk authentication and address setting request and its
' result report, shaped for XmlSerializer. CAppReqSetPackageData carries the request with
' operator, report destination and data file details. The result report,
' CDevRptSetPackageDataResult, holds a CResultInfo with an overall result and a list of
' CSetErrorInfo entries. Enum fields are written as their member names; for example, StartFlag is
' written as On.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322


Namespace Utility.Message

    ''' <summary>
    ''' 認証一括設定要求
    ''' </summary>
    <XmlType(TypeName:="AppReqSetPackageData")> _
    Public Class CAppReqSetPackageData
        ''' <summary>操作情報</summary>
        Public OperatorInfo As COperatorInfo
        ''' <summary>ロックキー</summary>
        Public LockKey As String
        ''' <summary>要求内容種別</summary>
        Public RequestItem As RequestItemEnum
        ''' <summary>報告情報</summary>
        Public ReportInfo As CReportInfo
        ''' <summary>操作</summary>
        Public Operation As OperationEnum
        ''' <summary>データファイル形式</summary>
        Public FileFormat As FileFormatEnum
        ''' <summary>処理開始フラグ</summary>
        Public StartFlag As StartFlagEnum
        ''' <summary>複数PC各々から操作されないためのファイルID</summary>
        Public FileID As Integer = 1

        ''' <summary>
        ''' Fills OperatorInfo and ReportInfo, which would otherwise be Nothing and be left out of
        ''' the serialized XML, and sets Add, Csv and On. RequestItem is not set, so it stays at its
        ''' first member, UserAuth, and FileID stays 1 from its initializer.
        ''' </summary>
        Sub New()
            Me.OperatorInfo = New COperatorInfo
            Me.ReportInfo = New CReportInfo
            Me.Operation = OperationEnum.Add
            Me.FileFormat = FileFormatEnum.Csv
            Me.StartFlag = StartFlagEnum.On
        End Sub

        ''' <summary>要求内容種別</summary>
        Public Enum RequestItemEnum
            ''' <summary>認証情報</summary>
            UserAuth
            ''' <summary>生体認証情報</summary>
            BiometricAuthData
            ''' <summary>カード認証情報</summary>
            CardAuthData
            ''' <summary>追跡情報</summary>
            Track
            ''' <summary>アドレス帳情報_宛先登録 Abbr設定</summary>
            Abbr
            ''' <summary>アドレス帳情報_宛先登録 グループAbbr設定</summary>
            GroupAbbr
            ''' <summary>アドレス帳情報_宛先登録 プログラムキー登録設定</summary>
            ProgramKey
            ''' <summary>アドレス帳情報_S/MIME宛先登録 Abbr設定</summary>
            AbbrSmime
            ''' <summary>アドレス帳情報_S/MIME宛先登録 プログラムキー登録設定</summary>
            ProgramSmime
        End Enum

        ''' <summary>操作</summary>
        Public Enum OperationEnum
            ''' <summary>追加</summary>
            Add
            ''' <summary>変更</summary>
            Change
            ''' <summary>削除</summary>
            Delete
        End Enum

        ''' <summary>データファイル形式</summary>
        Public Enum FileFormatEnum
            ''' <summary>csv</summary>
            Csv
            ''' <summary>xml</summary>
            Xml
        End Enum

        ''' <summary>処理開始フラグ</summary>
        Public Enum StartFlagEnum
            ''' <summary>オン</summary>
            [On]
            ''' <summary>オフ</summary>
            [Off]
        End Enum
    End Class

    ' ADD STR 開発工程No1127 2013/12/12 V5.3 objectSign対応のため追加 -------------------------------------------->>>>>
    ''' <summary>
    ''' 認証一括設定結果報告
    ''' </summary>
    <XmlType(TypeName:="DevRptSetPackageDataResult")> _
    Public Class CDevRptSetPackageDataResult
        ''' <summary>要求内容種別</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
         Public RequestItem As RequestItemEnum
        ''' <summary>複数PC各々から操作されないためのファイルID</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileID As Integer
        ''' <summary>MACアドレス</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MacAddress As String
        ''' <summary>結果情報</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ResultInfo As CResultInfo

        ''' <summary>
        ''' The parameterless constructor lets XmlSerializer create instances; fields start at
        ''' Nothing, 0 and the first enum member. Every field is written unqualified, so child
        ''' elements carry no namespace prefix. This class's RequestItemEnum has the same members in
        ''' the same order as the request's enum, so both names and underlying values match.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>要求内容種別</summary>
        Public Enum RequestItemEnum
            ''' <summary>認証情報</summary>
            UserAuth
            ''' <summary>生体認証情報</summary>
            BiometricAuthData
            ''' <summary>カード認証情報</summary>
            CardAuthData
            ''' <summary>追跡情報</summary>
            Track
            ''' <summary>アドレス帳情報_宛先登録 Abbr設定</summary>
            Abbr
            ''' <summary>アドレス帳情報_宛先登録 グループAbbr設定</summary>
            GroupAbbr
            ''' <summary>アドレス帳情報_宛先登録 プログラムキー登録設定</summary>
            ProgramKey
            ''' <summary>アドレス帳情報_S/MIME宛先登録 Abbr設定</summary>
            AbbrSmime
            ''' <summary>アドレス帳情報_S/MIME宛先登録 プログラムキー登録設定</summary>
            ProgramSmime
        End Enum
    End Class
    ' ADD END 開発工程No1127 2013/12/12 --------------------------------------------------------------------------------<<<<<

    ''' <summary>
    ''' 操作情報
    ''' </summary>
    <XmlType(TypeName:="OperatorInfo")> _
    Public Class COperatorInfo
        ''' <summary>認証キー</summary>
        Public AuthKey As String
    End Class

    ''' <summary>
    ''' 報告情報
    ''' </summary>
    <XmlType(TypeName:="ReportInfo")> _
    Public Class CReportInfo
        ''' <summary>有効・無効</summary>
        Public Enable As EnableEnum
        ''' <summary>報告先アドレス</summary>
        Public Address As String
        ''' <summary>報告先ポート番号</summary>
        Public PortNo As Integer

        ''' <summary>
        ''' ReportInfo starts with Enable On (the first member) and PortNo 0 unless the caller sets
        ''' them.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>有効・無効</summary>
        Public Enum EnableEnum
            ''' <summary>オン</summary>
            [On]
            ''' <summary>オフ</summary>
            [Off]
        End Enum
    End Class

    ''' <summary>
    ''' 結果報告
    ''' </summary>
    <XmlType(TypeName:="ResultInfo")> _
    Public Class CResultInfo
        ''' <summary>結果</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Result As ResultEnum
        ''' <summary>データファイルエラーコード(外部媒体アクセス)</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileErrorCode As String
        ''' <summary>設定エラーリスト</summary>
        <XmlArrayItem(ElementName:="SetErrorInfo", Type:=GetType(CSetErrorInfo), Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SetErrorList() As CSetErrorInfo

        ''' <summary>
        ''' SetErrorList is written as a SetErrorList element wrapping one unqualified SetErrorInfo
        ''' element per entry, and a Nothing array is left out of the output. Result defaults to
        ''' Success, the first member.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>結果</summary>
        Public Enum ResultEnum
            ''' <summary>全てのデータが正常に登録された場合</summary>
            Success
            ''' <summary>データファイル読み込みエラーが発生した場合</summary>
            FileError
            ''' <summary>データファイルの一部登録に失敗した場合</summary>
            SetError
        End Enum
    End Class

    ''' <summary>
    ''' 設定エラー情報
    ''' </summary>
    <XmlType(TypeName:="SetErrorInfo")> _
    Public Class CSetErrorInfo
        ''' <summary>ID</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ID As String
        ''' <summary>設定エラーコード</summary>
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SetErrorCode As String

    End Class

End Namespace
