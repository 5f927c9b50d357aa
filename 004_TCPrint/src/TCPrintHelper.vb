' Loads Crystal Reports files from disk and sends them to a printer, to an on-screen viewer form,
' or to an exported file, after pointing each report table at the database described by
' ReportLoginInfo. Callers set the public properties first (ReportPath, login, selection formula,
' sort fields, printer, preview and export settings), then call one of the PrintReport or
' ExportReport overloads. The short overloads fill in empty parameter arrays, WaitForClose False
' and page 0, and all of them end in the five-argument version. Both runs apply, in order: the
' report's keyword check, table logons, caller parameter values, detail-section unsuppression,
' sorting, the selection formula and printer options. IsVisible, GetSelectionFormula and
' GetParameterFields each open a report only to read one thing, then close it again.
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Windows.Forms
''' <summary>
''' Holds the settings for a run in private fields. One instance can be reused, because each run
''' loads a fresh ReportDocument from strReportPath and changes only that copy.
''' </summary>
Public Class TCPrintHelper
    Inherits WindowProperties
    ''' <summary>
    ''' An empty or Nothing PrinterName makes PrintReport ask the user with a print dialog.
    ''' PaperOrientation Unknown leaves the report's own orientation in place.
    ''' </summary>
    Public Structure PrinterInfo
        Public PrinterName As String
        Public PrinterPort As String
        Public PaperOrientation As PaperLayout
    End Structure
    ''' <summary>
    ''' When UseDSN is True, ServerName is read as an ODBC data source name and DatabaseName as the
    ''' query engine's database name. Otherwise ServerName, DatabaseName, UserName and Password go
    ''' straight into each table's connection. UseTrusted turns on integrated security; with it off,
    ''' the two Access types get a blank database name.
    ''' </summary>
    Public Structure LoginInfo
        Public ServerName As String
        Public DatabaseName As String
        Public UserName As String
        Public Password As String
        Public DatabaseType As eDataBaseType
        Public UseTrusted As Boolean
        Public ServerPort As Integer
        Property ConnectionString As String
        Property UseDSN As Boolean
    End Structure
    Private strReportPath As String
    Private strSelectionFormula As String
    ''' <summary>
    ''' A new instance prints one copy. The value goes straight to PrintToPrinter and plays no part
    ''' in preview or export.
    ''' </summary>
    Private intCopies As Integer = 1
    Private enumLayout As PaperLayout
    Private wProperties As WindowProperties
    Private enumLoginInfo As LoginInfo
    Private bPrintDetails As Boolean
    Private bPreview As Boolean
    Private oPrinterInfo As PrinterInfo
    ''' <summary>
    ''' False means that reports whose keyword text is exactly DoNotPrint are refused by PrintReport
    ''' and ExportReport and reported as not visible by IsVisible.
    ''' </summary>
    Private bIgnoreDoNotPrint As Boolean = False
    ''' <summary>
    ''' Decides whether SelectionFormula replaces a formula saved in the report or is ANDed onto it.
    ''' </summary>
    Private bOverrideExistingSelectionFormula As Boolean = False
    ''' <summary>
    ''' Each inner array holds a field name and a direction, and the direction text is turned into a
    ''' number with CInt, e.g. {"Amount", "1"}. Nothing means that no sorting is applied.
    ''' </summary>
    Private oSortFields As String()() = Nothing
    ''' <summary>
    ''' Used only by ExportReport. The value goes to ExportToDisk by its number.
    ''' </summary>
    Property ExportType As ExportFormats = ExportFormats.Excel
    ''' <summary>
    ''' An empty ExportPath makes ExportReport ask for a file with a save dialog. Otherwise the file
    ''' is written to ExportPath joined with ExportFileName.
    ''' </summary>
    Property ExportPath As String = ""
    Property ExportFileName As String = ""
    Sub New()
    End Sub
    Property Preview() As Boolean
        Get
            Return bPreview
        End Get
        Set(ByVal value As Boolean)
            bPreview = value
        End Set
    End Property
    Property PrintDetails() As Boolean
        Get
            Return bPrintDetails
        End Get
        Set(ByVal value As Boolean)
            bPrintDetails = value
        End Set
    End Property
    Property ReportLoginInfo() As LoginInfo
        Get
            Return enumLoginInfo
        End Get
        Set(ByVal value As LoginInfo)
            enumLoginInfo = value
        End Set
    End Property
    Property ReportPath() As String
        Get
            Return strReportPath
        End Get
        Set(ByVal value As String)
            strReportPath = value
        End Set
    End Property
    Property SelectionFormula() As String
        Get
            Return strSelectionFormula
        End Get
        Set(ByVal value As String)
            strSelectionFormula = value
        End Set
    End Property
    Property OverrideExistingSelectionFormula() As Boolean
        Get
            Return bOverrideExistingSelectionFormula
        End Get
        Set(ByVal value As Boolean)
            bOverrideExistingSelectionFormula = value
        End Set
    End Property
    Property Copies() As Integer
        Get
            Return intCopies
        End Get
        Set(ByVal value As Integer)
            intCopies = value
        End Set
    End Property
    Property Layout() As PaperLayout
        Get
            Return enumLayout
        End Get
        Set(ByVal value As PaperLayout)
            enumLayout = value
        End Set
    End Property
    Property Printer() As PrinterInfo
        Get
            Return oPrinterInfo
        End Get
        Set(ByVal value As PrinterInfo)
            oPrinterInfo = value
        End Set
    End Property
    Property WindowProperties() As WindowProperties
        Get
            Return wProperties
        End Get
        Set(ByVal value As WindowProperties)
            wProperties = value
        End Set
    End Property
    Property IgnoreDoNotPrint() As Boolean
        Get
            Return bIgnoreDoNotPrint
        End Get
        Set(ByVal value As Boolean)
            bIgnoreDoNotPrint = value
        End Set
    End Property
    Property SortFields() As String()()
        Get
            Return oSortFields
        End Get
        Set(ByVal value As String()())
            oSortFields = value
        End Set
    End Property
    ''' <summary>
    ''' Loads and releases the report at once and keeps nothing. The caller only sees an effect when
    ''' the file cannot be loaded, in which case the exception is passed on.
    ''' </summary>
    Public Sub Initialize(ByVal AnyReportPath As String)
        Try
            Dim rptDocument As New ReportDocument

            rptDocument.Load(AnyReportPath)
            rptDocument.Close()
            rptDocument.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns False only when IgnoreDoNotPrint is off and the report's keywords equal DoNotPrint
    ''' exactly. A keyword text such as "DoNotPrint, Sales" does not match, so that report counts as
    ''' visible.
    ''' </summary>
    Function IsVisible(ByVal ReportName As String) As Boolean
        Dim rptTest As New ReportDocument

        Try
            rptTest.Load(ReportName)
            If bIgnoreDoNotPrint = False Then
                If rptTest.SummaryInfo.KeywordsInReport = "DoNotPrint" Then
                    rptTest.Close()
                    rptTest.Dispose()
                    Return False
                Else
                    rptTest.Close()
                    rptTest.Dispose()
                    Return True
                End If
            Else
                rptTest.Close()
                rptTest.Dispose()

                Return True
            End If

        Catch ex As Exception
            ' Close runs only when a file was actually loaded, which is judged by a non-empty
            ' FileName. The exception then goes on to the caller.
            If IsNothing(rptTest) = False Then
                If rptTest.FileName <> "" Then
                    rptTest.Close()
                End If
            End If
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reads the formula stored in the report at ReportPath, not the SelectionFormula property set
    ''' on this object.
    ''' </summary>
    Function GetSelectionFormula() As String
        Return GetSelectionFormula(ReportPath)
    End Function
    ''' <summary>
    ''' Loads the named report and returns its saved record selection formula, which can be empty.
    ''' </summary>
    Function GetSelectionFormula(ByVal ReportName As String) As String
        Dim rptTest As New ReportDocument
        Try
            rptTest.Load(ReportName)
            Dim strFormula As String = rptTest.RecordSelectionFormula
            rptTest.Close()
            rptTest.Dispose()
            Return strFormula
        Catch ex As Exception
            If IsNothing(rptTest) = False Then
                If rptTest.FileName <> "" Then
                    rptTest.Close()
                End If
            End If
            Throw ex
        End Try
    End Function
    Function GetParameterFields() As String()
        Return GetParameterFields(ReportPath)
    End Function
    ''' <summary>
    ''' Returns Nothing rather than an empty array when the report has no parameters, because the
    ''' array is only created by the ReDim inside the loop.
    ''' </summary>
    Function GetParameterFields(ByVal ReportName As String) As String()
        Dim rptTest As New ReportDocument
        Dim strParameters() As String = Nothing
        Dim intCount As Integer
        Try
            rptTest.Load(ReportName)
            intCount = 0
            For intCount = 0 To rptTest.ParameterFields.Count - 1
                ' Grows the array by one on each pass and keeps the earlier names. The result
                ' therefore has exactly ParameterFields.Count entries, in the report's order.
                ReDim Preserve strParameters(intCount)
                strParameters(intCount) = rptTest.ParameterFields.Item(intCount).Name
            Next
            rptTest.Close()
            rptTest.Dispose()
            Return strParameters
        Catch ex As Exception
            If IsNothing(rptTest) = False Then
                If rptTest.FileName <> "" Then
                    rptTest.Close()
                End If
            End If
            Throw ex
        End Try
    End Function
    Sub PrintReport()
        ' Empty arrays (upper bound -1) make the parameter loop run zero times.
        Dim params(-1), paramValues(-1) As String
        PrintReport(False, params, paramValues)
    End Sub
    Public Sub PrintReport(ByVal WaitForClose As Boolean)
        Dim params(-1), paramValues(-1) As String
        PrintReport(WaitForClose, params, paramValues)
    End Sub
    Public Sub PrintReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String)
        PrintReport(WaitForClose, Params, ParamValues, 0)
    End Sub
    Public Sub PrintReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String, ByVal StartPage As Integer)
        PrintReport(WaitForClose, Params, ParamValues, StartPage, 0)
    End Sub
    ''' <summary>
    ''' The shorter overloads pass 0 for both StartPage and EndPage, which Crystal treats as the
    ''' whole report.
    ''' </summary>
    Public Sub PrintReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String, ByVal StartPage As Integer, ByVal EndPage As Integer)
        Dim rptReport As New ReportDocument
        Dim bNoDetails As Boolean
        Dim dcLogOnInfo As TableLogOnInfo
        Dim intCount, intSorts, intSortCount As Integer
        Dim conI As ConnectionInfo
        Dim logI As DbConnectionAttributes
        Dim bCanSort As Boolean
        Dim rfSortField As FieldDefinition
        Dim printDialog As System.Windows.Forms.PrintDialog
        Try
            bNoDetails = False
            ' Each call loads a fresh copy, so the changes below never touch the .rpt file on
            ' disk.
            rptReport.Load(strReportPath)
            If bIgnoreDoNotPrint = False Then
                ' With the check on, a report tagged DoNotPrint raises a PrintException before any
                ' logon or parameter work takes place.
                If rptReport.SummaryInfo.KeywordsInReport = "DoNotPrint" Then
                    Throw New PrintException("This report is not designed to be run from this screen" & vbNewLine & _
                    "Please run this report from the menu item on the main screen")
                End If
            End If
            ' The keyword text is compared as a whole, so a report is either DoNotPrint or
            ' NoDetails, never both.
            If rptReport.SummaryInfo.KeywordsInReport = "NoDetails" Then
                bNoDetails = True
            End If

            ' DSN path: every table gets the same newly built ConnectionInfo. Its server, user and
            ' password are left blank, and the ODBC attributes name the data source through
            ' ServerName.
            If enumLoginInfo.UseDSN Then
                logI = New DbConnectionAttributes
                conI = New ConnectionInfo
                logI.Collection.Set("DSN", enumLoginInfo.ServerName)
                logI.Collection.Set("UseDSNProperties", "True")
                conI.LogonProperties.Clear()
                conI.Attributes.Collection.Clear()
                conI.DatabaseName = ""
                conI.ServerName = ""
                conI.UserID = ""
                conI.Password = ""
                conI.Attributes.Collection.Set("Database DLL", "Crdb_odbc.Dll")
                conI.Attributes.Collection.Set("QE_DatabaseName", enumLoginInfo.DatabaseName)
                conI.Attributes.Collection.Set("QE_DatabaseType", "ODBC(RDO)")
                conI.Attributes.Collection.Set("QE_LogonProperties", logI)
                conI.Attributes.Collection.Set("QE_ServerDescription", enumLoginInfo.DatabaseName)
                conI.Attributes.Collection.Set("QE_SQLDB", True)
                conI.Attributes.Collection.Set("SSO Enabled", False)
                conI.LogonProperties = logI.Collection
                For intCount = 0 To rptReport.Database.Tables.Count - 1
                    dcLogOnInfo = rptReport.Database.Tables(intCount).LogOnInfo
                    dcLogOnInfo.ConnectionInfo = conI
                    rptReport.Database.Tables(intCount).ApplyLogOnInfo(dcLogOnInfo)
                Next
            Else
                ' Direct logon: each table keeps its own LogOnInfo, and only the server, database
                ' and credentials are overwritten before ApplyLogOnInfo pushes them back.
                For intCount = 0 To rptReport.Database.Tables.Count - 1
                    dcLogOnInfo = rptReport.Database.Tables(intCount).LogOnInfo
                    dcLogOnInfo.ReportName = rptReport.Database.Tables(intCount).LogOnInfo.ReportName
                    dcLogOnInfo.ConnectionInfo.ServerName = enumLoginInfo.ServerName
                    dcLogOnInfo.ConnectionInfo.DatabaseName = enumLoginInfo.DatabaseName
                    dcLogOnInfo.ConnectionInfo.UserID = enumLoginInfo.UserName
                    dcLogOnInfo.ConnectionInfo.Password = enumLoginInfo.Password
                    If enumLoginInfo.UseTrusted Then
                        dcLogOnInfo.ConnectionInfo.IntegratedSecurity = enumLoginInfo.UseTrusted
                    Else
                        ' For the two Access types without trusted logon, the database name set
                        ' just above is cleared again, which leaves ServerName as the only
                        ' location given.
                        If enumLoginInfo.DatabaseType = eDataBaseType.ACCESS2K7 Or enumLoginInfo.DatabaseType = eDataBaseType.MSACCESS Then
                            dcLogOnInfo.ConnectionInfo.DatabaseName = ""
                        End If
                    End If
                    rptReport.Database.Tables(intCount).ApplyLogOnInfo(dcLogOnInfo)
                Next
            End If
            ' Params and ParamValues are matched by index, and blank names are skipped. A failure
            ' on one pair, such as an unknown name, a bad value or a ParamValues array shorter
            ' than Params, is shown in a message box and the loop moves on to the next pair.
            If IsNothing(Params) = False Then
                For intCount = 0 To Params.Length - 1
                    Try
                        If Params(intCount) <> "" Then
                            rptReport.SetParameterValue(Params(intCount), ParamValues(intCount))
                        End If

                    Catch ex2 As Exception
                        MsgBox(ex2.ToString)
                    End Try
                Next
            End If
            ' Runs only when PrintDetails is on and the report isn't tagged NoDetails. It turns
            ' off the suppress flag on every section of every area except the last, so sections
            ' hidden in the design are printed.
            If bPrintDetails = True And bNoDetails = False Then
                For intCount = 0 To rptReport.ReportDefinition.Areas.Count - 2 ' -2 due to zero based AND the last index is ALWAYS the end
                    For intSorts = 0 To rptReport.ReportDefinition.Areas.Item(intCount).Sections.Count - 1
                        rptReport.ReportDefinition.Areas(intCount).Sections(intSorts).SectionFormat.EnableSuppress = False
                    Next
                Next
            End If
            bCanSort = True
            ' GetUpperBound throws when SortFields is Nothing, and that exception is what turns
            ' sorting off.
            Try
                intSortCount = SortFields.GetUpperBound(0)
                bCanSort = True
            Catch ex3 As Exception
                bCanSort = False
            End Try
            If bCanSort = True Then
                ' Each matched name is written into the report's first sort field, so later
                ' entries replace earlier ones. For example, {{"Name","0"},{"Amount","1"}} ends
                ' with Amount and direction 1. Names that aren't found in any table are skipped.
                For intCount = 0 To SortFields.GetUpperBound(0)
                    rfSortField = GetReportFieldFromStringName(rptReport, SortFields(intCount)(0))
                    If IsNothing(rfSortField) = False Then
                        rptReport.DataDefinition.SortFields(0).Field = rfSortField
                        rptReport.DataDefinition.SortFields(0).SortDirection = CInt(SortFields(intCount)(1))
                    End If
                Next
            End If
            ' An empty SelectionFormula leaves the report's own formula alone. With a saved
            ' formula "{T.A} = 1" and SelectionFormula "{T.B} > 5", the result is "{T.A} = 1 AND
            ' ({T.B} > 5)". If OverrideExistingSelectionFormula is on, only "{T.B} > 5" is kept.
            If strSelectionFormula <> "" Then
                If rptReport.RecordSelectionFormula <> "" Then
                    If bOverrideExistingSelectionFormula Then
                        rptReport.RecordSelectionFormula = strSelectionFormula
                    Else
                        rptReport.RecordSelectionFormula += " AND (" + strSelectionFormula + ")"
                    End If
                Else
                    rptReport.RecordSelectionFormula = strSelectionFormula
                End If
            End If
            ' PrinterInfo is a structure, so this test passes every time and PrinterName is always
            ' copied, even when it is Nothing because Printer was never set.
            If IsNothing(oPrinterInfo) = False Then
                rptReport.PrintOptions.PrinterName = oPrinterInfo.PrinterName
                ' PaperLayout Unknown (0) keeps the orientation saved in the report. Other values
                ' are assigned by their number.
                If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                    rptReport.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                End If
            End If
            ' In VB, = Nothing is also true for "", so an empty printer name opens the dialog.
            ' Cancel closes the report and returns quietly without printing.
            If rptReport.PrintOptions.PrinterName = Nothing Then
                printDialog = New System.Windows.Forms.PrintDialog
                If printDialog.ShowDialog = DialogResult.Cancel Then
                    rptReport.Close()
                    rptReport.Dispose()
                    Exit Sub
                End If
                ' Only the chosen printer name is taken from the dialog. Copies and the page range
                ' still come from Copies, StartPage and EndPage.
                rptReport.PrintOptions.PrinterName = printDialog.PrinterSettings.PrinterName
            End If
            ' Preview shows the report in frmPrint's viewer instead of printing, so Copies and the
            ' page range play no part in it.
            If bPreview = True Then
                Dim prevForm As New frmPrint
                ' The window settings come from the WindowProperties property, not from the
                ' members this class inherits.
                If IsNothing(Me.WindowProperties) = False Then
                    prevForm.Text = wProperties.Text
                    prevForm.Left = wProperties.Left
                    prevForm.Top = wProperties.Top
                    prevForm.Width = wProperties.Width
                    prevForm.Height = wProperties.Height
                    prevForm.MaximizeBox = wProperties.MaximizeBox
                    prevForm.MinimizeBox = wProperties.MinimizeBox
                    prevForm.ControlBox = wProperties.ControlBox
                    prevForm.FormBorderStyle = wProperties.BorderStyle
                End If
                ' The viewer is given the configured document itself, so every change made above
                ' shows in the preview.
                prevForm.CRViewer.ReportSource = rptReport
                ' With Show the method returns while the viewer still uses rptReport, so the
                ' document has to stay open after this point. ShowDialog returns once the viewer
                ' is closed, and the document is closed with it.
                If WaitForClose Then
                    prevForm.ShowDialog()
                    rptReport.Close()
                    rptReport.Dispose()
                Else
                    prevForm.Show()
                End If
            Else
                ' Prints the set number of copies with collation on.
                rptReport.PrintToPrinter(intCopies, True, StartPage, EndPage)
                rptReport.Close()
                rptReport.Dispose()
            End If
        Catch ex As Exception
            ' On any failure the report is closed if it was loaded, and the exception reaches the
            ' caller. The user-cancel path above returns without an exception instead.
            If IsNothing(rptReport) = False Then
                If rptReport.FileName <> "" Then
                    rptReport.Close()
                End If
            End If
            Throw ex
        End Try
    End Sub

    Sub ExportReport()
        Dim params(-1), paramValues(-1) As String
        ExportReport(False, params, paramValues)
    End Sub

    Public Sub ExportReport(ByVal WaitForClose As Boolean)
        Dim params(-1), paramValues(-1) As String
        ExportReport(WaitForClose, params, paramValues)
    End Sub
    Public Sub ExportReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String)
        ExportReport(WaitForClose, Params, ParamValues, 0)
    End Sub
    Public Sub ExportReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String, ByVal StartPage As Integer)
        ExportReport(WaitForClose, Params, ParamValues, StartPage, 0)
    End Sub
    ''' <summary>
    ''' Follows the same steps as PrintReport up to the printer options, with two differences: table
    ''' logon always uses the direct server and credential path (UseDSN is not read here), and a
    ''' refused DoNotPrint report raises a plain Exception. It then prompts for missing parameter
    ''' values and writes a file instead of printing.
    ''' </summary>
    Public Sub ExportReport(ByVal WaitForClose As Boolean, ByVal Params() As String, ByVal ParamValues() As String, ByVal StartPage As Integer, ByVal EndPage As Integer)
        Dim rptReport As New ReportDocument
        Dim bNoDetails As Boolean
        Dim dcLogOnInfo As TableLogOnInfo
        Dim intCount, intSorts, intSortCount As Integer
        Dim bCanSort As Boolean
        Dim rfSortField As FieldDefinition
        Try
            bNoDetails = False
            rptReport.Load(strReportPath)
            If bIgnoreDoNotPrint = False Then
                If rptReport.SummaryInfo.KeywordsInReport = "DoNotPrint" Then
                    Throw New Exception("This report is not designed to be run from this screen" & vbNewLine & _
                    "Please run this report from the menu item on the main screen")
                End If
            End If
            If rptReport.SummaryInfo.KeywordsInReport = "NoDetails" Then
                bNoDetails = True
            End If

            For intCount = 0 To rptReport.Database.Tables.Count - 1
                dcLogOnInfo = rptReport.Database.Tables(intCount).LogOnInfo
                dcLogOnInfo.ReportName = rptReport.Database.Tables(intCount).LogOnInfo.ReportName
                dcLogOnInfo.ConnectionInfo.ServerName = enumLoginInfo.ServerName
                dcLogOnInfo.ConnectionInfo.DatabaseName = enumLoginInfo.DatabaseName
                dcLogOnInfo.ConnectionInfo.UserID = enumLoginInfo.UserName
                dcLogOnInfo.ConnectionInfo.Password = enumLoginInfo.Password
                If enumLoginInfo.UseTrusted Then
                    dcLogOnInfo.ConnectionInfo.IntegratedSecurity = enumLoginInfo.UseTrusted
                Else
                    If enumLoginInfo.DatabaseType = eDataBaseType.ACCESS2K7 Or enumLoginInfo.DatabaseType = eDataBaseType.MSACCESS Then
                        dcLogOnInfo.ConnectionInfo.DatabaseName = ""
                    End If
                End If
                rptReport.Database.Tables(intCount).ApplyLogOnInfo(dcLogOnInfo)
            Next
            If IsNothing(Params) = False Then
                For intCount = 0 To Params.Length - 1
                    Try
                        If Params(intCount) <> "" Then
                            rptReport.SetParameterValue(Params(intCount), ParamValues(intCount))
                        End If

                    Catch ex2 As Exception
                        MsgBox(ex2.ToString)
                    End Try
                Next
            End If
            If bPrintDetails = True And bNoDetails = False Then
                For intCount = 0 To rptReport.ReportDefinition.Areas.Count - 2 ' -2 due to zero based AND the last index is ALWAYS the end
                    For intSorts = 0 To rptReport.ReportDefinition.Areas.Item(intCount).Sections.Count - 1
                        rptReport.ReportDefinition.Areas(intCount).Sections(intSorts).SectionFormat.EnableSuppress = False
                    Next
                Next
            End If
            ' Same sort handling as in PrintReport: a Nothing SortFields disables sorting, and
            ' each matched entry overwrites the first sort field.
            bCanSort = True
            Try
                intSortCount = SortFields.GetUpperBound(0)
                bCanSort = True
            Catch ex3 As Exception
                bCanSort = False
            End Try
            If bCanSort = True Then
                For intCount = 0 To SortFields.GetUpperBound(0)
                    rfSortField = GetReportFieldFromStringName(rptReport, SortFields(intCount)(0))
                    If IsNothing(rfSortField) = False Then
                        rptReport.DataDefinition.SortFields(0).Field = rfSortField
                        rptReport.DataDefinition.SortFields(0).SortDirection = CInt(SortFields(intCount)(1))
                    End If
                Next
            End If
            If strSelectionFormula <> "" Then
                If rptReport.RecordSelectionFormula <> "" Then
                    If bOverrideExistingSelectionFormula Then
                        rptReport.RecordSelectionFormula = strSelectionFormula
                    Else
                        rptReport.RecordSelectionFormula += " AND (" + strSelectionFormula + ")"
                    End If
                Else
                    rptReport.RecordSelectionFormula = strSelectionFormula
                End If
            End If
            ' Copied the same way as in PrintReport. No print dialog follows here, so an empty
            ' printer name is left as it is.
            If IsNothing(oPrinterInfo) = False Then
                rptReport.PrintOptions.PrinterName = oPrinterInfo.PrinterName
                If oPrinterInfo.PaperOrientation <> PaperLayout.Unknown Then
                    rptReport.PrintOptions.PaperOrientation = oPrinterInfo.PaperOrientation
                End If

            End If


            'handle the prompts for any values here and apply them to the parameter fields
            Dim strFieldName, strDefaultValue, strCurrentValue, strPromptText As String
            Dim paramType As CrystalDecisions.Shared.ParameterValueKind
            Dim paramDefaultValue As CrystalDecisions.Shared.ParameterDiscreteValue = Nothing
            Dim paramValue As CrystalDecisions.Shared.ParameterDiscreteValue = Nothing
            Dim paramFieldType As PromptingBox.ValueTypes

            ' After the caller's values are set, every parameter that still has no current value
            ' is asked for through PromptingBox, typed by the report's own value kind. Kinds not
            ' listed below are prompted as strings.
            For intCount = 0 To rptReport.ParameterFields.Count - 1
                strFieldName = ""
                strCurrentValue = ""
                strDefaultValue = ""
                strPromptText = ""
                paramType = Nothing
                paramValue = Nothing
                paramDefaultValue = Nothing

                strFieldName = rptReport.ParameterFields(intCount).Name
                strPromptText = rptReport.ParameterFields(intCount).PromptText
                paramType = rptReport.ParameterFields(intCount).ParameterValueType
                paramFieldType = PromptingBox.ValueTypes.vtString
                Select Case paramType
                    Case ParameterValueKind.BooleanParameter
                        paramFieldType = PromptingBox.ValueTypes.vtBoolean
                    Case ParameterValueKind.CurrencyParameter
                        paramFieldType = PromptingBox.ValueTypes.vtCurrency
                    Case ParameterValueKind.DateParameter
                        paramFieldType = PromptingBox.ValueTypes.vtDate
                    Case ParameterValueKind.DateTimeParameter
                        paramFieldType = PromptingBox.ValueTypes.vtDateTime
                    Case ParameterValueKind.NumberParameter
                        paramFieldType = PromptingBox.ValueTypes.vtNumber
                    Case ParameterValueKind.StringParameter
                        paramFieldType = PromptingBox.ValueTypes.vtString
                    Case ParameterValueKind.TimeParameter
                        paramFieldType = PromptingBox.ValueTypes.vtTime
                End Select

                ' The default and current values are only read into locals. The prompt is called
                ' with Nothing, not with either of them.
                If rptReport.ParameterFields(intCount).DefaultValues.Count > 0 Then
                    paramDefaultValue = rptReport.ParameterFields(intCount).DefaultValues.Item(0)
                    strDefaultValue = paramDefaultValue.Value
                End If
                If rptReport.ParameterFields(intCount).CurrentValues.Count > 0 Then
                    paramValue = rptReport.ParameterFields(intCount).CurrentValues.Item(0)
                    strCurrentValue = paramValue.Value
                Else
                    Dim oPrompt As New PromptingBox : Dim returnValue As Object
                    returnValue = oPrompt.ShowPrompt(strPromptText, "Enter Value", paramFieldType, Nothing)
                    ' A Nothing result from the prompt counts as cancel: the report is closed and
                    ' nothing is exported, with no error raised. Parameters already prompted are
                    ' dropped with it.
                    If IsNothing(returnValue) = False Then
                        rptReport.SetParameterValue(strFieldName, returnValue)
                    Else
                        rptReport.Close()
                        rptReport.Dispose()
                        Exit Sub
                    End If
                End If
            Next

            ' The suggested file name is the report's base name plus .xls, so Sales.rpt gives
            ' Sales.xls. The format written still comes from ExportType, not from the extension or
            ' filter the user picks. Cancelling the dialog skips the export, but the report is
            ' still closed.
            If ExportPath = "" Then
                Dim SaveFileDialog As New Windows.Forms.SaveFileDialog
                SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                SaveFileDialog.Filter = "Excel Data File (*.xls)|*.xls|PDF Files (*.pdf)|*.pdf|All Files(*.*)|*.*"
                SaveFileDialog.FileName = Path.GetFileNameWithoutExtension(strReportPath) + ".xls"
                If SaveFileDialog.ShowDialog = DialogResult.OK Then
                    rptReport.ExportToDisk(Me.ExportType, SaveFileDialog.FileName)
                End If
            Else

                ' Path.Combine adds a separator when ExportPath lacks one. No extension is added,
                ' so ExportFileName has to carry its own.
                rptReport.ExportToDisk(Me.ExportType, System.IO.Path.Combine(ExportPath, ExportFileName))
            End If
            rptReport.Close()
            rptReport.Dispose()

        Catch ex As Exception
            If IsNothing(rptReport) = False Then
                If rptReport.FileName <> "" Then
                    rptReport.Close()
                End If
            End If
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Lists the matching files only in the given folder, not in its subfolders, and returns them
    ''' as full paths. The default pattern is *.rpt.
    ''' </summary>
    Function EnumerateReports(ByVal PathToReports As String) As String()
        Return EnumerateReports(PathToReports, "*.rpt")
    End Function
    Function EnumerateReports(ByVal PathToReports As String, ByVal FileExtension As String) As String()
        Try
            Return Directory.GetFiles(PathToReports, FileExtension)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Searches the tables in report order and returns the first field whose Name matches, so a
    ''' name present in two tables resolves to the earlier table. Any error while walking the tables
    ''' ends the search and returns Nothing, which the sort loops read as "skip this entry".
    ''' </summary>
    Private Function GetReportFieldFromStringName(ByVal rptReport As ReportDocument, ByVal strFieldName As String) As FieldDefinition
        Dim intCount, intNum As Integer
        Try
            intCount = 0 : intNum = 0
            'searches every table so that parent table fields can be used too
            For intNum = 0 To rptReport.Database.Tables.Count - 1
                For intCount = 0 To rptReport.Database.Tables(intNum).Fields.Count - 1
                    If rptReport.Database.Tables(intNum).Fields.Item(intCount).Name = strFieldName Then
                        Return rptReport.Database.Tables(intNum).Fields.Item(intCount)
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Values are passed to ExportToDisk by number, so changing a number changes the format that is
    ''' written.
    ''' </summary>
    Public Enum ExportFormats
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
    End Enum
    ''' <summary>
    ''' Unknown (0) means the report keeps its saved orientation, both for PrinterInfo and for the
    ''' printer settings applied in each run.
    ''' </summary>
    Public Enum PaperLayout
        Unknown = 0
        Portrait = 1
        Landscape = 2
    End Enum
    ''' <summary>
    ''' Only MSACCESS and ACCESS2K7 get special handling in this class, during the direct table
    ''' logon.
    ''' </summary>
    Public Enum eDataBaseType
        SQL2K = 1
        SQL2005 = 2
        MSACCESS = 3
        ORACLE = 4
        MYSQL = 5
        ACCESS2K7 = 6
        SQL2008 = 7
        SQLITE = 8
        SQLLOCALDB = 9
    End Enum
End Class
