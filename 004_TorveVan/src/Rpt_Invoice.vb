Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The invoice report design (Report\Rpt_Invoice.rpt beside the program) as a report class, made
''' by the report cache's CachedRpt_Invoice.
''' </summary>
Public Class Rpt_Invoice
    Inherits ReportDocument
End Class

''' <summary>
''' The first report design as a report class, made by the report cache's CachedCrystalReport1.
''' </summary>
Public Class CrystalReport1
    Inherits ReportDocument
End Class
