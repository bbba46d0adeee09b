' Stands in for ComponentOne C1Report (namespaces C1.C1Report and C1.C1Report.Util): the report model and the loading of a report definition. No report engine; the plain layout and drawing are in C1ReportLayout.vb.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Xml

Namespace C1.C1Report

    Public Enum BorderStyleEnum
        Transparent
    End Enum

    Public Enum FieldAlignEnum
        LeftTop
        RightTop
    End Enum

    Public Delegate Sub ReportEventHandler(sender As Object, e As ReportEventArgs)

    Public Class ReportEventArgs
        Inherits EventArgs
    End Class

    Friend Enum SectionKind
        PageHeader
        Detail
        PageFooter
    End Enum

    ''' <summary>
    ''' A report. Load reads a report definition of this form (all sizes in twips, 1440 to the inch):
    ''' &lt;Reports&gt;&lt;Report Name="..." PaperSize="A4" Landscape="false" Margin="850"&gt;
    '''   &lt;Section Name="..." Type="PageHeader|Detail|PageFooter" Height="..."&gt;
    '''     &lt;Field Name="..." Text="..." Calculated="true" Left Top Width Height FontName FontSize Bold Italic
    '''            Align="LeftTop|RightTop" WordWrap CanGrow TextAngle BackColor="#RRGGBB"/&gt;
    ''' A calculated field's Text names a column of DataSource.Recordset; other text may hold [Page] and [Pages].
    ''' </summary>
    Partial Public Class C1Report
        Inherits Component

        Private ReadOnly _fields As New FieldCollection(Nothing)
        Private ReadOnly _sections As New SectionCollection()
        Private ReadOnly _layout As New Layout(Me)
        Private ReadOnly _dataSource As New DataSource(Me)

        ''' <summary>Raised as each section is laid out (once per page for page sections, once per record for the detail).</summary>
        Public Event StartSection As ReportEventHandler

        Public ReadOnly Property DataSource As DataSource
            Get
                Return _dataSource
            End Get
        End Property

        ''' <summary>All fields of all sections, by name.</summary>
        Public ReadOnly Property Fields As FieldCollection
            Get
                Return _fields
            End Get
        End Property

        Public ReadOnly Property Layout As Layout
            Get
                Return _layout
            End Get
        End Property

        Public ReadOnly Property Sections As SectionCollection
            Get
                Return _sections
            End Get
        End Property

        ''' <summary>Reads the report called reportName from the definition document (see the class summary).</summary>
        Public Sub Load(doc As XmlDocument, reportName As String)
            Dim rep As XmlElement = Nothing
            For Each el As XmlElement In doc.GetElementsByTagName("Report")
                If el.GetAttribute("Name") = reportName Then rep = el : Exit For
            Next
            If rep Is Nothing Then Throw New ArgumentException("Report definition not found: " & reportName)

            _fields.Items.Clear()
            _sections.Items.Clear()
            _layout.PaperSize = CType([Enum].Parse(GetType(PaperKind), Attr(rep, "PaperSize", "A4"), True), PaperKind)
            _layout.Landscape = Boolean.Parse(Attr(rep, "Landscape", "false"))
            _layout.Margin = Num(rep, "Margin", 850)

            For Each sx As XmlElement In rep.GetElementsByTagName("Section")
                Dim sec As New Section(_fields) With {
                    .Name = sx.GetAttribute("Name"),
                    .Kind = CType([Enum].Parse(GetType(SectionKind), Attr(sx, "Type", "Detail"), True), SectionKind),
                    .Height = Num(sx, "Height", 0)}
                For Each fx As XmlElement In sx.GetElementsByTagName("Field")
                    Dim style As FontStyle = FontStyle.Regular
                    If Boolean.Parse(Attr(fx, "Bold", "false")) Then style = style Or FontStyle.Bold
                    If Boolean.Parse(Attr(fx, "Italic", "false")) Then style = style Or FontStyle.Italic
                    Dim f As New Field With {
                        .Name = fx.GetAttribute("Name"),
                        .Text = fx.GetAttribute("Text"),
                        .Calculated = Boolean.Parse(Attr(fx, "Calculated", "false")),
                        .Left = Num(fx, "Left", 0), .Top = Num(fx, "Top", 0),
                        .Width = Num(fx, "Width", 1440), .Height = Num(fx, "Height", 250),
                        .Align = CType([Enum].Parse(GetType(FieldAlignEnum), Attr(fx, "Align", "LeftTop"), True), FieldAlignEnum),
                        .WordWrap = Boolean.Parse(Attr(fx, "WordWrap", "true")),
                        .CanGrow = Boolean.Parse(Attr(fx, "CanGrow", "false")),
                        .TextAngle = Num(fx, "TextAngle", 0),
                        .Font = New Util.FontHolder(New Font(Attr(fx, "FontName", "Arial"), CSng(Num(fx, "FontSize", 8)), style, GraphicsUnit.Point))}
                    If fx.HasAttribute("BackColor") Then f.BackColor = ColorTranslator.FromHtml(fx.GetAttribute("BackColor"))
                    sec.Fields.Add(f)
                Next
                _sections.Items.Add(sec)
            Next
            Invalidate()
        End Sub

        Private Shared Function Attr(el As XmlElement, name As String, dflt As String) As String
            Return If(el.HasAttribute(name), el.GetAttribute(name), dflt)
        End Function

        Private Shared Function Num(el As XmlElement, name As String, dflt As Double) As Double
            Return If(el.HasAttribute(name), Double.Parse(el.GetAttribute(name), CultureInfo.InvariantCulture), dflt)
        End Function
    End Class

    ''' <summary>The report's records: Recordset is a DataView (or DataTable); the other two are kept but unused.</summary>
    Public Class DataSource
        Private ReadOnly _report As C1Report
        Private _recordset As Object

        Friend Sub New(report As C1Report)
            _report = report
        End Sub

        Public Property ConnectionString As String = ""
        Public Property RecordSource As String = ""

        Public Property Recordset As Object
            Get
                Return _recordset
            End Get
            Set(value As Object)
                _recordset = value
                _report.Invalidate()
            End Set
        End Property
    End Class

    Public Class Layout
        Private ReadOnly _report As C1Report
        Private _paperSize As PaperKind = PaperKind.A4

        Friend Sub New(report As C1Report)
            _report = report
        End Sub

        Public Property PaperSize As PaperKind
            Get
                Return _paperSize
            End Get
            Set(value As PaperKind)
                _paperSize = value
                _report.Invalidate()
            End Set
        End Property

        Friend Landscape As Boolean
        Friend Margin As Double = 850
    End Class

    ''' <summary>A text box of a section. Positions and sizes in twips, relative to the section.</summary>
    Public Class Field
        Public Property Name As String = ""
        ''' <summary>The text shown; for a calculated field the name of the Recordset column whose value is shown.</summary>
        Public Property Text As String = ""
        Public Property Calculated As Boolean
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double = 1440
        Public Property Height As Double = 250
        Public Property Align As FieldAlignEnum = FieldAlignEnum.LeftTop
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderStyle As BorderStyleEnum = BorderStyleEnum.Transparent
        ''' <summary>The field grows downward to fit its text; fields below it in the section move down with it.</summary>
        Public Property CanGrow As Boolean
        Public Property CanShrink As Boolean
        Public Property WordWrap As Boolean = True
        ''' <summary>Degrees counter-clockwise; 90 writes bottom to top.</summary>
        Public Property TextAngle As Double
        Public Property Font As Util.FontHolder = New Util.FontHolder(New Font("Arial", 8))
    End Class

    Public Class FieldCollection
        Private ReadOnly _all As FieldCollection
        Friend ReadOnly Items As New List(Of Field)

        ''' <summary>all: the report-wide collection that also gets every added field, or Nothing.</summary>
        Friend Sub New(all As FieldCollection)
            _all = all
        End Sub

        Public Function Add(field As Field) As Field
            Items.Add(field)
            If _all IsNot Nothing Then _all.Items.Add(field)
            Return field
        End Function

        Default Public ReadOnly Property Item(name As String) As Field
            Get
                For Each f As Field In Items
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Throw New ArgumentException("Field not found: " & name)
            End Get
        End Property
    End Class

    Public Class Section
        Private ReadOnly _fields As FieldCollection
        Friend Name As String = ""
        Friend Kind As SectionKind
        Friend Height As Double

        Friend Sub New(all As FieldCollection)
            _fields = New FieldCollection(all)
        End Sub

        Public ReadOnly Property Fields As FieldCollection
            Get
                Return _fields
            End Get
        End Property
    End Class

    Public Class SectionCollection
        Friend ReadOnly Items As New List(Of Section)

        Default Public ReadOnly Property Item(name As String) As Section
            Get
                For Each s As Section In Items
                    If String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase) Then Return s
                Next
                Throw New ArgumentException("Section not found: " & name)
            End Get
        End Property
    End Class

    Public Class SectionsCollection
        Inherits SectionCollection
    End Class

End Namespace

Namespace C1.C1Report.Util

    ''' <summary>Holds a field's font.</summary>
    Public Class FontHolder
        Friend ReadOnly Font As Font

        Public Sub New(font As Font)
            Me.Font = font
        End Sub

        Public Shared Narrowing Operator CType(holder As FontHolder) As Font
            Return holder.Font
        End Operator
    End Class

End Namespace
