' Stand-in for CrystalDecisions.Shared: the shared types of the Crystal Reports stand-in (see Engine.vb).
Imports System.Collections.ObjectModel

Namespace [Shared]

    ''' <summary>
    ''' This stub defines only SubreportObject; the real enum also lists kinds such as FieldObject
    ''' and TextObject.
    ''' </summary>
    Public Enum ReportObjectKind
        SubreportObject
    End Enum

    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits Collection(Of ParameterDiscreteValue)
    End Class

    Public Class TableLogOnInfo
    End Class

    Public Class ConnectionInfo
    End Class

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As [Shared].RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromMinutes(10)
    End Class

End Namespace
