Namespace DataContainer
    ''' <summary>
    ''' The plug-in's general display settings' types, which CParameterInfo imports. Only the two
    ''' enumerations of its general font and OS fields are named; nothing reads their values yet.
    ''' </summary>
    Public Class GsMiOpPh10PluginDataContainer

        Public Class CEnumDefine

            ''' <summary>The character set of the general font.</summary>
            Public Enum EFontCode
                [Default]
            End Enum

            ''' <summary>The operating system the program runs on.</summary>
            Public Enum EOSType
                Windows
            End Enum

        End Class

    End Class
End Namespace
