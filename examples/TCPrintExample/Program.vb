' Prints the sample report to the printer "ExamplePrinter" (the Crystal stand-in's spool) and
' exports it to the folder given as the first argument (default: the current folder).
Module Program
    Sub Main(args As String())
        Dim report As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.rpt")
        Dim names() As String = {"Company", "VIN"}
        Dim values() As String = {"Example Towing", "1FTRX18W1XKA12345"}
        Dim helper As New TCPrint.TCPrintHelper
        helper.ReportPath = report
        helper.SelectionFormula = "{Vehicles.Make} = 'FORD'"
        helper.Printer = New TCPrint.TCPrintHelper.PrinterInfo With {.PrinterName = "ExamplePrinter"}
        helper.PrintReport(False, names, values)
        Console.WriteLine("Printed to ExamplePrinter")

        helper.ExportPath = If(args.Length > 0, args(0), Environment.CurrentDirectory)
        helper.ExportFileName = "sample.pdf"
        helper.ExportType = TCPrint.TCPrintHelper.ExportFormats.PortableDocFormat
        helper.ExportReport(False, names, values)
        Console.WriteLine("Exported to " & IO.Path.Combine(helper.ExportPath, helper.ExportFileName))
    End Sub
End Module
