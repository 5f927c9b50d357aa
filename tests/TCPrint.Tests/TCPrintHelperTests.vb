Imports TCPrint

''' <summary>
''' Each test instance gets its own temp folder under a fresh GUID, and printed jobs land as files
''' in spool\&lt;printer name&gt; inside it.
''' </summary>
Public Class TCPrintHelperTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "tcprint-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly spool As String = Path.Combine(folder, "spool")

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The environment variable applies to the whole process, and xUnit builds a new instance
        ' for each test, so every test points it at its own spool.
        Environment.SetEnvironmentVariable("CRYSTAL_SPOOL", spool)
    End Sub

    ''' <summary>
    ''' Writes a report as text lines: keywords, a base selection formula, a Vehicles table, one
    ''' Parameter line per entry (name|prompt|type with an optional fourth field), and a body with
    ''' {?Owner} and {?VIN} placeholders.
    ''' </summary>
    Private Function Report(ByVal name As String, ByVal keywords As String, ByVal selection As String, ParamArray parameters() As String) As String
        Dim file = Path.Combine(folder, name)
        Dim lines As New List(Of String) From {"Keywords: " & keywords, "Selection: " & selection, "Table: Vehicles|VIN,Make"}
        lines.AddRange(parameters.Select(Function(p) "Parameter: " & p))
        lines.Add("Body:")
        lines.Add("To {?Owner} about {?VIN}")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    Private Function Printer(ByVal helper As TCPrintHelper) As TCPrintHelper
        helper.Printer = New TCPrintHelper.PrinterInfo With {.PrinterName = "TestPrinter"}
        Return helper
    End Function

    Private Function Spooled() As String()
        ' Throws when nothing has been spooled to TestPrinter, because the folder does not exist
        ' yet.
        Return Directory.GetFiles(Path.Combine(spool, "TestPrinter")).Select(Function(f) IO.File.ReadAllText(f)).ToArray()
    End Function

    <Fact>
    Public Sub PrintReportSpoolsTheFilledReportWithItsSelection()
        Dim helper = Printer(New TCPrintHelper With {.ReportPath = Report("letter.rpt", "", "{Vehicles.Mailed} = 0", "Owner|Owner name|String", "VIN|VIN|String"), .SelectionFormula = "{Vehicles.Make} = 'FORD'", .Copies = 2})
        ' The empty name pairs with "ignored", which never appears in the output; Owner and VIN
        ' fill the body.
        helper.PrintReport(False, New String() {"Owner", "", "VIN"}, New String() {"Ann Lee", "ignored", "1FTRX18W1XKA12345"})

        Dim job = Assert.Single(Spooled())
        ' The report's own selection is kept, and the helper's formula is ANDed on in parentheses.
        Assert.Contains("Selection: {Vehicles.Mailed} = 0 AND ({Vehicles.Make} = 'FORD')", job)
        ' Splitting on the filled line and subtracting 1 counts how often it appears: 2 copies
        ' give 3 pieces.
        Assert.Equal(2, job.Split(New String() {"To Ann Lee about 1FTRX18W1XKA12345"}, StringSplitOptions.None).Length - 1)

        ' With the override set, the report's formula is replaced outright, and the NewLine check
        ' shows that nothing follows it.
        helper.OverrideExistingSelectionFormula = True
        helper.Copies = 1
        helper.PrintReport()
        Assert.Contains(Spooled(), Function(j) j.Contains("Selection: {Vehicles.Make} = 'FORD'" & Environment.NewLine))
    End Sub

    <Fact>
    Public Sub ADoNotPrintReportThrowsUnlessIgnored()
        Dim helper = Printer(New TCPrintHelper With {.ReportPath = Report("hidden.rpt", "DoNotPrint", "")})
        Assert.Throws(Of PrintException)(Sub() helper.PrintReport())
        ' The exception comes before anything is spooled, so the printer folder is never created.
        Assert.False(Directory.Exists(Path.Combine(spool, "TestPrinter")))
        Assert.False(helper.IsVisible(helper.ReportPath))

        helper.IgnoreDoNotPrint = True
        helper.PrintReport()
        Assert.Single(Spooled())
        Assert.True(helper.IsVisible(helper.ReportPath))
        ' A fresh helper counts keywords of "DoNotPrint Other" as visible.
        Assert.True(New TCPrintHelper().IsVisible(Report("shown.rpt", "DoNotPrint Other", "")))
    End Sub

    <Fact>
    Public Sub ExportReportWritesTheFilledReportToTheExportPath()
        Dim helper As New TCPrintHelper With {.ReportPath = Report("export.rpt", "", "", "Owner|Owner name|String", "VIN|VIN|String|none"),
            .ExportPath = folder, .ExportFileName = "out.pdf", .ExportType = TCPrintHelper.ExportFormats.PortableDocFormat}
        helper.ExportReport(False, New String() {"Owner", "VIN"}, New String() {"Bo Dean", "VIN42"})
        ' The exported file holds only the filled body text.
        Assert.Equal("To Bo Dean about VIN42", IO.File.ReadAllText(Path.Combine(folder, "out.pdf")))
    End Sub

    <Fact>
    Public Sub ReportFactsComeFromTheReportFile()
        Dim helper As New TCPrintHelper With {.ReportPath = Report("facts.rpt", "", "{Vehicles.Mailed} = 0", "Owner|Owner name|String", "Days|Days|Number|30")}
        Assert.Equal("{Vehicles.Mailed} = 0", helper.GetSelectionFormula())
        Assert.Equal(New String() {"Owner", "Days"}, helper.GetParameterFields())
        ' Parameter names come back in file order, and a report with no parameters gives Nothing.
        Assert.Null(helper.GetParameterFields(Report("plain.rpt", "", "")))

        helper.Initialize(helper.ReportPath)
        ' Initialize accepts an existing report and throws for a missing one.
        Assert.ThrowsAny(Of Exception)(Sub() helper.Initialize(Path.Combine(folder, "missing.rpt")))

        IO.File.WriteAllText(Path.Combine(folder, "notes.txt"), "")
        ' Only .rpt files are listed, so notes.txt is left out; the names are sorted because the
        ' listing order is not fixed.
        Assert.Equal(New String() {"facts.rpt", "plain.rpt"}, helper.EnumerateReports(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
    End Sub
End Class
