' Shared by the v4 SdkLibs: SdkLibV322 (107) compiles this file too.
Namespace Utility.PackageData

    ''' <summary>
    ''' The first line of a package file (SetPackageData): the OpenAPI version and the product.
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
            Return String.Format("@FileHeader,{0},{1},{2}", m_Major, m_Minor, m_ProductName)
        End Function

    End Class

    ''' <summary>
    ''' The second line of a package file: the kind of records that follow.
    ''' </summary>
    Public Class DataHeader

        Private ReadOnly m_DataType As CCommon.DataTypeEnum

        Public Sub New(ByVal dataType As CCommon.DataTypeEnum)
            m_DataType = dataType
        End Sub

        Public Function GetLine() As String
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
        End Enum

    End Class

End Namespace
