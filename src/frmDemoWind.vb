Imports System.IO.Ports

Public Class frmDemoWind

    Private Sub frmDemoWind_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SerialPort1.Close()
    End Sub

    Private Sub frmDemoWind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Throws if the port named by the PortName setting is missing or busy, failing the form load.
        SerialPort1.Open()
        If SerialPort1.IsOpen Then
            ListBox1.Items.Add("Impressora conectada na " & SerialPort1.PortName)
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Default ASCII encoding sends accented characters as '?'; Write throws after the 500 ms
        ' timeout.
        SerialPort1.Write(TextBox1.Text & vbCrLf)
        ListBox1.Items.Add("Texto enviado para impressora: " & TextBox1.Text)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim aux As String
        aux = Chr(27) & "v" & Chr(60)
        SerialPort1.Write(aux)
        ListBox1.Items.Add("Comando Abrir Gaveta enviado")
    End Sub
End Class
