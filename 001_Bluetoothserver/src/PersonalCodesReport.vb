Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The personal codes report, on the report engine stand-in: it reads tblPersonalCodes.
''' </summary>
Public Class PersonalCodesReport
    Inherits ReportClass

    Public Sub New()
        Database.Tables.Add(New Table("tblPersonalCodes"))
    End Sub
End Class
