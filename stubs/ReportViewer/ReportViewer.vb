' Stand-in for the ReportViewer WinForms control (Microsoft.Reporting.WinForms), which no package
' registry here serves. Only what the program calls: it reads an RDLC report embedded in the
' calling assembly, checks parameter names against the report, and shows each Textbox of the
' report body as a label, with =Parameters!name.Value runs filled in. No paging, print or export.
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

Namespace Microsoft.Reporting.WinForms

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Class ReportParameter
        Friend ReadOnly Name As String
        Friend ReadOnly Value As String

        Public Sub New(ByVal name As String, ByVal value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class LocalReport
        Private resourceName As String
        Private resourceAssembly As Assembly
        Private report As XElement
        Friend ReadOnly Values As New Dictionary(Of String, String)

        Public Property ReportEmbeddedResource As String
            Get
                Return resourceName
            End Get
            <MethodImpl(MethodImplOptions.NoInlining)>
            Set(ByVal value As String)
                resourceName = value
                resourceAssembly = Assembly.GetCallingAssembly()
                report = Nothing
            End Set
        End Property

        ' The report definition, read once from the resource.
        Friend Function Definition() As XElement
            If report Is Nothing Then
                Using stream = resourceAssembly.GetManifestResourceStream(resourceName)
                    If stream Is Nothing Then Throw New InvalidOperationException("No embedded report named '" & resourceName & "'.")
                    report = XElement.Load(stream)
                End Using
            End If
            Return report
        End Function

        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            Dim report = Definition()
            Dim declared = report.Descendants(report.Name.Namespace + "ReportParameter").Select(Function(p) CStr(p.Attribute("Name"))).ToList()
            For Each parameter In parameters
                If Not declared.Contains(parameter.Name) Then Throw New ArgumentException("The report declares no parameter named '" & parameter.Name & "'.")
                Values(parameter.Name) = parameter.Value
            Next
        End Sub
    End Class

    Public Class ReportViewer
        Inherits Panel

        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property DisplayMode As DisplayMode

        Public Sub New()
            AutoScroll = True
            BackColor = Color.White
        End Sub

        Public Sub SetDisplayMode(ByVal mode As DisplayMode)
            _DisplayMode = mode
        End Sub

        ' Lays out the report body again with the parameter values set so far.
        Public Sub RefreshReport()
            Dim report = LocalReport.Definition()
            Dim ns = report.Name.Namespace
            Controls.Clear()
            For Each box In report.Element(ns + "Body").Descendants(ns + "Textbox")
                Dim text = String.Concat(box.Descendants(ns + "TextRun").Select(Function(run) Evaluate(CStr(run.Element(ns + "Value")))))
                Controls.Add(New Label With {.Name = CStr(box.Attribute("Name")), .Text = text, .AutoSize = True,
                    .Location = New Point(Pixels(box.Element(ns + "Left")), Pixels(box.Element(ns + "Top")))})
            Next
        End Sub

        Private Function Evaluate(ByVal value As String) As String
            Dim parameter = Regex.Match(value, "^=Parameters!(\w+)\.Value$")
            If Not parameter.Success Then Return value
            Dim result As String = Nothing
            LocalReport.Values.TryGetValue(parameter.Groups(1).Value, result)
            Return result
        End Function

        ' An RDL size such as 1.5in, 2cm, 10mm or 12pt, in pixels at 96 dpi.
        Private Shared Function Pixels(ByVal size As XElement) As Integer
            If size Is Nothing Then Return 0
            Dim text = CStr(size).Trim()
            Dim perUnit = New Dictionary(Of String, Double) From {{"in", 96}, {"cm", 96 / 2.54}, {"mm", 96 / 25.4}, {"pt", 96 / 72}, {"pc", 16}}
            Return CInt(Double.Parse(text.Substring(0, text.Length - 2), Globalization.CultureInfo.InvariantCulture) * perUnit(text.Substring(text.Length - 2)))
        End Function
    End Class
End Namespace
