' Stands in for Stimulsoft.Report.StiReport, the report engine (a plain stand-in, not a renderer of report layouts).
' Template format (*.mrt) read by Load: a small XML file that holds the report's description
' (matched against the report name the program asks for) and its alias (the title shown), e.g.
'   <StiReport>
'     <ReportDescription>M_Tablo</ReportDescription>
'     <ReportAlias>گزارش تابلوها</ReportAlias>
'   </StiReport>
Imports System.IO
Imports System.Xml
Imports Stimulsoft.Report.Components

Namespace Stimulsoft.Report

    Public Enum StiReportUnitType
        Centimeters = 0
    End Enum

    Public Enum StiReportLanguageType
        CSharp = 0
    End Enum

    ''' <summary>
    ''' Load starts a new report and drops the registered data; Render lays out every table of that data (its column
    ''' names and rows as text); Show and Design open plain windows.
    ''' </summary>
    Public Class StiReport
        Inherits System.ComponentModel.Component

        Private ReadOnly xData As New List(Of DataSet)
        Private ReadOnly xRendered As New List(Of StiRenderedTable)
        Private xTemplateFile As String = ""
        Private xTemplateText As String = ""

        Public Property EngineVersion() As Engine.StiEngineVersion
        Public Property ReferencedAssemblies() As String()
        Public Property ReportAlias() As String = ""
        Public Property ReportDescription() As String = ""
        Public Property ReportGuid() As String
        Public Property ReportName() As String
        Public Property ReportSource() As String
        Public Property ReportUnit() As StiReportUnitType
        Public Property ScriptLanguage() As StiReportLanguageType
        Public Property UseProgressInThread() As Boolean

        Friend ReadOnly Property RenderedTables() As List(Of StiRenderedTable)
            Get
                Return xRendered
            End Get
        End Property

        Public Sub RegData(ByVal data As DataSet)
            If data IsNot Nothing Then xData.Add(data)
        End Sub

        ''' <summary>Reads the template's description and alias; the registered data is dropped.</summary>
        Public Sub Load(ByVal path As String)
            Dim doc As New XmlDocument
            doc.Load(path)
            xTemplateFile = path
            xTemplateText = File.ReadAllText(path)
            ReportDescription = NodeText(doc, "ReportDescription")
            ReportAlias = NodeText(doc, "ReportAlias")
            xData.Clear()
            xRendered.Clear()
        End Sub

        Private Shared Function NodeText(ByVal doc As XmlDocument, ByVal name As String) As String
            Dim node As XmlNode = doc.DocumentElement.SelectSingleNode(name)
            If node Is Nothing Then Return ""
            Return node.InnerText.Trim()
        End Function

        ''' <summary>Lays out every table of the registered data, in order, as text.</summary>
        Public Sub Render()
            xRendered.Clear()
            For Each ds As DataSet In xData
                For Each t As DataTable In ds.Tables
                    Dim r As New StiRenderedTable(t.TableName)
                    For Each c As DataColumn In t.Columns
                        r.Columns.Add(c.ColumnName)
                    Next
                    For Each row As DataRow In t.Rows
                        Dim cells(t.Columns.Count - 1) As String
                        For i As Integer = 0 To t.Columns.Count - 1
                            cells(i) = CellText(row(i))
                        Next
                        r.Rows.Add(cells)
                    Next
                    xRendered.Add(r)
                Next
            Next
        End Sub

        Private Shared Function CellText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse TypeOf value Is Byte() Then Return ""
            Return Convert.ToString(value)
        End Function

        ''' <summary>A window with the rendered report.</summary>
        Public Sub Show()
            If xRendered.Count = 0 Then Render()
            Dim frm As New Form
            frm.Text = ReportAlias
            frm.Size = New Size(900, 650)
            frm.StartPosition = FormStartPosition.CenterScreen
            Dim viewer As New Viewer.StiViewerControl
            viewer.Dock = DockStyle.Fill
            frm.Controls.Add(viewer)
            viewer.Report = Me
            viewer.SetZoomPageWidth()
            AddHandler viewer.Close, Sub(s As Object, e As EventArgs) frm.Close()
            frm.Show()
        End Sub

        ''' <summary>A window showing the loaded template.</summary>
        Public Sub Design()
            Dim frm As New Design.StiDesignerForm(xTemplateFile, xTemplateText)
            frm.Show()
        End Sub
    End Class

End Namespace

Namespace Stimulsoft.Report.Engine
    Public Enum StiEngineVersion
        EngineV2 = 2
    End Enum
End Namespace

Namespace Stimulsoft.Report.Components
    ''' <summary>One table of the rendered report: its title, column names and rows as text.</summary>
    Public Class StiRenderedTable
        Public ReadOnly Title As String
        Public ReadOnly Columns As New List(Of String)
        Public ReadOnly Rows As New List(Of String())

        Public Sub New(ByVal title As String)
            Me.Title = title
        End Sub
    End Class
End Namespace
