' Stand-in for Crystal Reports' CrystalDecisions.Shared namespace: the option, logon and enum types
' the program uses.
Namespace CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
        Public Property IntegratedSecurity As Boolean
    End Class

    Public Class TableLogOnInfo
        Public Property TableName As String = ""
        Public Property ConnectionInfo As New ConnectionInfo()
    End Class

    Public Class TableLogOnInfos
        Inherits System.Collections.ObjectModel.Collection(Of TableLogOnInfo)
    End Class

    ''' <summary>
    ''' Only these two formats exist in this stub. Crystal's ExportFormatType also has Excel, Word,
    ''' rich text and other formats.
    ''' </summary>
    Public Enum ExportFormatType
        PortableDocFormat
        Text
    End Enum

    Public Enum ExportDestinationType
        DiskFile
    End Enum

    Public Class ExportOptions
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.PortableDocFormat
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.DiskFile
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String = ""
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    Public Enum ParameterValueKind
        NumberParameter
        BooleanParameter
        DateParameter
        DateTimeParameter
        StringParameter
    End Enum

    Public Enum FieldValueType
        NumberField
        BooleanField
        DateField
        DateTimeField
        StringField
    End Enum

End Namespace
