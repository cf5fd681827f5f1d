Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The receive and send log report, on the report engine stand-in: it reads tblBTLogRS.
''' </summary>
Public Class RS_Report
    Inherits ReportClass

    Public Sub New()
        Database.Tables.Add(New Table("tblBTLogRS"))
    End Sub
End Class
