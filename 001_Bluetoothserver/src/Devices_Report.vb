Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The devices list report, on the report engine stand-in: it reads tblBTDevices.
''' </summary>
Public Class Devices_Report
    Inherits ReportClass

    Public Sub New()
        Database.Tables.Add(New Table("tblBTDevices"))
    End Sub
End Class
