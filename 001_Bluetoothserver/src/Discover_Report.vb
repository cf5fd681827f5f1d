Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The discovery log report, on the report engine stand-in: it reads tblBTLogD.
''' </summary>
Public Class Discover_Report
    Inherits ReportClass

    Public Sub New()
        Database.Tables.Add(New Table("tblBTLogD"))
    End Sub
End Class
