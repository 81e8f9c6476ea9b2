' Builds the two header lines of a package file. FileHeader writes the version and product name,
' and DataHeader names the record type from CCommon.DataTypeEnum.
Namespace Utility.PackageData

    ''' <summary>
    ''' パッケージファイル(SetPackageData)の1行目: OpenAPI バージョンと製品名
    ''' </summary>
    Public Class FileHeader

        Private ReadOnly m_Major As String
        Private ReadOnly m_Minor As String
        Private ReadOnly m_ProductName As String

        Public Sub New(ByVal major As String, ByVal minor As String, ByVal productName As String)
            m_Major = major
            m_Minor = minor
            m_ProductName = productName
        End Sub

        Public Function GetLine() As String
            ' Values are joined without quoting, so major "1", minor "0" and product "P" give
            ' "@FileHeader,1,0,P".
            Return String.Format("@FileHeader,{0},{1},{2}", m_Major, m_Minor, m_ProductName)
        End Function

    End Class

    ''' <summary>
    ''' パッケージファイルの2行目: 続くレコードの種類
    ''' </summary>
    Public Class DataHeader

        Private ReadOnly m_DataType As CCommon.DataTypeEnum

        Public Sub New(ByVal dataType As CCommon.DataTypeEnum)
            m_DataType = dataType
        End Sub

        Public Function GetLine() As String
            ' ToString yields the member name, so DataTypeEnum.UserBox becomes
            ' "@DataHeader,UserBox"; renaming a member changes the text that is written.
            Return "@DataHeader," & m_DataType.ToString()
        End Function

    End Class

    Public Class CCommon

        Public Enum DataTypeEnum
            Abbr
            GroupAbbr
            ProgramKey
            AbbrSmime
            UserAuth
            AuthData
            Track
            Photo
            UserBox
        End Enum

    End Class

End Namespace
