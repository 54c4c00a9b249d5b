Public Class HelpPrintTests

    <Fact>
    Public Sub TheHelpFileIsWhereHelpLooksForIt()
        Dim HelpFile As String = Application.StartupPath.ToString + "\TelririxModbus_net.chm"
        Using Reader As New BinaryReader(File.OpenRead(HelpFile.Replace("\", "/")))
            ' A compiled HTML Help file starts with "ITSF".
            Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(Reader.ReadBytes(4)))
        End Using
    End Sub

    ''' <summary>
    ''' Runs Job, answering its page setup and print dialogs with OK (choosing Printer in the print
    ''' dialog where given), and returns the PDF that the stand-in printer writes (CUPS with
    ''' cups-pdf printers PDF, the default, and PDF2, set up by .ci/run).
    ''' </summary>
    Private Shared Function Printed(ByVal Job As Action, Optional ByVal Printer As String = Nothing) As String
        Dim Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(Folder)
        Dim Before As String() = Directory.GetFiles(Folder)
        Answering(Job, OnTick:=Sub()
                                   For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(Open) Open.Modal AndAlso Open.GetType().Name <> "MessageBoxForm").ToList()
                                       For Each Printers As ComboBox In Dialog.Controls.OfType(Of Control)().SelectMany(Function(Part) Part.Controls.OfType(Of ComboBox)()).Where(Function(Box) Printer IsNot Nothing AndAlso Box.Items.Contains(Printer))
                                           Printers.SelectedItem = Printer
                                       Next
                                       Dim Ok As Button = Dialog.Controls.OfType(Of Control)().SelectMany(Function(Part) Part.Controls.OfType(Of Button)().Concat(If(TypeOf Part Is Button, {CType(Part, Button)}, {}))).FirstOrDefault(Function(B) B.Text.Replace("&", "") = "OK" OrElse B.Text.Replace("&", "") = "Print")
                                       If Ok IsNot Nothing Then Ok.PerformClick()
                                   Next
                               End Sub)
        Dim Pdf As String = Nothing
        WaitFor(Function()
                    Pdf = Directory.GetFiles(Folder).Except(Before).FirstOrDefault()
                    Return Pdf IsNot Nothing AndAlso New FileInfo(Pdf).Length > 0
                End Function)
        Return Pdf
    End Function

    <Fact>
    Public Sub TrendsPrintReachesThePrinter()
        StartMain()
        Dim View As ViewTrendsFrm = My.Forms.ViewTrendsFrm
        View.Show()
        Assert.StartsWith("%PDF", File.ReadAllText(Printed(Sub() View.cmdPrint.PerformClick())))
    End Sub

    <Fact>
    Public Sub HistoryPrintReachesThePrinter()
        Dim Main As mainFrm = StartMain()
        Dim History As ViewHistoryFrm = TrendHistoryTests.OpenHistory(TrendHistoryTests.WriteLog(Main, "printed.csv", True, 1, 20))
        History.lstbxVariables.SetSelected(1, True)
        ' The printer chosen in the print dialog prints the graph.
        Assert.StartsWith("%PDF", File.ReadAllText(Printed(Sub() History.cmdPrint.PerformClick(), "PDF2")))
        Assert.Equal("PDF2", History.ZGraph1.PrintDocument.PrinterSettings.PrinterName)
    End Sub

End Class
