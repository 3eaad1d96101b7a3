Imports System.IO.Ports

Public Class frmDemoWind

    ''' <summary>
    ''' Closing the port when the form closes releases the COM port, so another program or a later
    ''' run can open it.
    ''' </summary>
    Private Sub frmDemoWind_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SerialPort1.Close()
    End Sub

    Private Sub frmDemoWind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Code page 850, the printer's character table, holds the Portuguese accented letters; the
        ' default ASCII would send them as '?'.
        SerialPort1.Encoding = System.Text.Encoding.GetEncoding(850)
        ' A failed open is only logged and the form still loads; later writes on the closed port
        ' throw and land in the print and drawer handlers' Catch blocks.
        Try
            SerialPort1.Open()
        Catch ex As Exception
            ListBox1.Items.Add("Não foi possível abrir a porta " & SerialPort1.PortName & ": " & ex.Message)
        End Try
        ' The Catch path leaves the port closed, so the connected message appears only after a
        ' successful open.
        If SerialPort1.IsOpen Then
            ListBox1.Items.Add("Impressora conectada na " & SerialPort1.PortName)
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' vbCrLf terminates the line, and the text is encoded with the code page 850 set at
            ' load.
            SerialPort1.Write(TextBox1.Text & vbCrLf)
            ListBox1.Items.Add("Texto enviado para impressora: " & TextBox1.Text)
        Catch ex As Exception
            ListBox1.Items.Add("Erro ao enviar texto para impressora: " & ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Writes the ESC character, "v" and one parameter byte as a raw control sequence,
            ' which the log labels as the drawer-open command.
            SerialPort1.Write(Chr(27) & "v" & Chr(60))
            ListBox1.Items.Add("Comando Abrir Gaveta enviado")
        Catch ex As Exception
            ListBox1.Items.Add("Erro ao enviar comando Abrir Gaveta: " & ex.Message)
        End Try
    End Sub
End Class
