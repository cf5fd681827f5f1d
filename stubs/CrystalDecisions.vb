' Stand-in for the report renderer (CrystalDecisions) used by the log and personal-code reports. The
' renderer is not available here, so a report document keeps what the code gives it (logon info,
' selection formula, parameters) and the viewer shows that as text.
Imports System.Collections.Specialized
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.[Shared]

    Public Class ConnectionInfo
        Public Property DatabaseName() As String = ""
        Public Property Password() As String = ""
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo() As New ConnectionInfo
    End Class

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class Table
        Private m_LogOnInfo As New TableLogOnInfo

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name() As String

        ' A copy: a change counts only once given to ApplyLogOnInfo.
        Public ReadOnly Property LogOnInfo() As TableLogOnInfo
            Get
                Return New TableLogOnInfo With {.ConnectionInfo = m_LogOnInfo.ConnectionInfo}
            End Get
        End Property

        Public Sub ApplyLogOnInfo(ByVal info As TableLogOnInfo)
            m_LogOnInfo = info
        End Sub
    End Class

    ' The tables a report reads; a report class adds its own.
    Public Class Tables
        Inherits System.Collections.ObjectModel.Collection(Of Table)
    End Class

    Public Class Database
        Public ReadOnly Property Tables() As New Tables
    End Class

    Public Class DataDefinition
        Public Property RecordSelectionFormula() As String = ""
    End Class

    Public Class ReportDocument
        Private m_Name As String

        Public ReadOnly Property Database() As New Database
        Public ReadOnly Property DataDefinition() As New DataDefinition
        ' Parameter name -> value, in the order first set.
        Public ReadOnly Property Parameters() As New OrderedDictionary

        ' The report's name: the class name unless set.
        Public Overridable Property ResourceName() As String
            Get
                If m_Name Is Nothing Then Return Me.GetType().Name
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        ' Loads the report afresh: no selection formula, no parameter values.
        Public Overridable Sub Load()
            DataDefinition.RecordSelectionFormula = ""
            Parameters.Clear()
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal value As Object)
            Parameters(name) = value
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ' Shows the report given to ReportSource as read-only text (its Text).
    Public Class CrystalReportViewer
        Inherits TextBox

        Private m_Source As Object

        Public Sub New()
            Multiline = True
            Me.ReadOnly = True
            ScrollBars = ScrollBars.Both
            WordWrap = False
            Dock = DockStyle.Fill
        End Sub

        Public Property ReportSource() As Object
            Get
                Return m_Source
            End Get
            Set(ByVal value As Object)
                m_Source = value
                Dim report As ReportDocument = TryCast(value, ReportDocument)
                If report Is Nothing Then Text = "" : Return
                Dim lines As New List(Of String)
                lines.Add("Report: " & report.ResourceName)
                For Each t As Table In report.Database.Tables
                    lines.Add("Table: " & t.Name & " (" & t.LogOnInfo.ConnectionInfo.DatabaseName & ")")
                Next
                Dim formula As String = report.DataDefinition.RecordSelectionFormula
                lines.Add("Selection formula: " & If(formula = "", "(all records)", formula))
                lines.Add("Parameters:")
                For Each p As DictionaryEntry In report.Parameters
                    lines.Add("  " & CStr(p.Key) & " = " & CStr(p.Value))
                Next
                Text = String.Join(Environment.NewLine, lines)
            End Set
        End Property
    End Class

End Namespace
