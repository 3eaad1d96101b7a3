Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Runs through stubs/printer: the printer's line is at PRINTER_PORT, and what the stand-in
' receives on it is in PRINTER_OUT.
Public Class frmDemoWindTests

    ''' <summary>
    ''' Read once per run from the environment; every form under test is pointed at this port before
    ''' it is shown.
    ''' </summary>
    Private Shared ReadOnly PrinterPort As String = Environment.GetEnvironmentVariable("PRINTER_PORT")
    Private Shared ReadOnly PrinterOut As String = Environment.GetEnvironmentVariable("PRINTER_OUT")

    ''' <summary>
    ''' PortName must be set before Show, because showing the form opens the port, as the first test
    ''' checks right after Show.
    ''' </summary>
    Private Shared Function ShowForm() As frmDemoWind
        Dim form As New frmDemoWind
        form.SerialPort1.PortName = PrinterPort
        form.Show()
        Return form
    End Function

    ' Waits up to five seconds for the stand-in to receive expected, in the printer's code page 850.
    Private Shared Function Received(ByVal expected As String) As Boolean
        ' Each pass rereads the whole file, so a match can come from anything written earlier in
        ' the run.
        Dim deadline As Date = Date.Now.AddSeconds(5)
        Do
            ' Decoding with code page 850 lets non-ASCII text, such as the "ã" in the print test,
            ' match the bytes the printer received.
            If File.ReadAllText(PrinterOut, Text.Encoding.GetEncoding(850)).Contains(expected) Then Return True
            Threading.Thread.Sleep(50)
        Loop While Date.Now < deadline
        Return False
    End Function

    <Fact>
    Public Sub Start_OpensThePortAndListsIt()
        Dim form As frmDemoWind = ShowForm()
        Assert.True(form.SerialPort1.IsOpen)
        ' Item 0 is the connection line added when the form loads, so the other tests find their
        ' own entry at index 1.
        Assert.Equal("Impressora conectada na " & PrinterPort, form.ListBox1.Items(0))
        form.Close()
    End Sub

    <Fact>
    Public Sub MissingPort_IsListedAndTheButtonsListTheirErrors()
        ' Mono's Form hands an exception from Load to Application.ThreadException.
        Dim thrown As Exception = Nothing
        ' The handler is removed in Finally so it cannot catch exceptions from later tests, even
        ' if Show throws.
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(sender, e) thrown = e.Exception
        Dim form As New frmDemoWind
        form.SerialPort1.PortName = PrinterPort & "-missing"
        AddHandler Application.ThreadException, handler
        Try
            form.Show()
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        ' A null here means the form handled the failed open itself and listed it instead of
        ' raising it.
        Assert.Null(thrown)
        form.btnPrint.PerformClick()
        form.Button2.PerformClick()
        ' Exactly three entries means one open error plus one error per button, with no success
        ' lines.
        Assert.Equal(3, form.ListBox1.Items.Count)
        Assert.StartsWith("Não foi possível abrir a porta " & PrinterPort & "-missing: ", form.ListBox1.Items(0))
        Assert.StartsWith("Erro ao enviar texto para impressora: ", form.ListBox1.Items(1))
        Assert.StartsWith("Erro ao enviar comando Abrir Gaveta: ", form.ListBox1.Items(2))
        form.Close()
    End Sub

    <Fact>
    Public Sub Imprimir_SendsTheTextWithCrLfAndListsIt()
        Dim form As frmDemoWind = ShowForm()
        ' The Guid keeps output from earlier runs in the file from satisfying the check.
        form.TextBox1.Text = "Cupom de impressão " & Guid.NewGuid().ToString()
        form.btnPrint.PerformClick()
        Assert.True(Received(form.TextBox1.Text & vbCrLf))
        Assert.Equal("Texto enviado para impressora: " & form.TextBox1.Text, form.ListBox1.Items(1))
        form.Close()
    End Sub

    <Fact>
    Public Sub Gaveta_SendsEscVLessThanAndListsIt()
        Dim form As frmDemoWind = ShowForm()
        form.Button2.PerformClick()
        Assert.True(Received(ChrW(27) & "v<"))
        Assert.Equal("Comando Abrir Gaveta enviado", form.ListBox1.Items(1))
        form.Close()
    End Sub

    <Fact>
    Public Sub Closing_ClosesThePort()
        Dim form As frmDemoWind = ShowForm()
        ' Starts as True so the assertion fails if FormClosed never runs.
        Dim openWhenClosed As Boolean = True
        AddHandler form.FormClosed, Sub() openWhenClosed = form.SerialPort1.IsOpen
        form.Close()
        Assert.False(openWhenClosed)
    End Sub
End Class
