' Testes do instalador: a janela e o Cancelar.
Public Class FormInstaladorTests


    ' Responde, de outra thread, à caixa de mensagem que aparecer: clica o botão com esse texto (ou OK) e devolve o título dela.
    Shared Function Responder(ByVal Botao As String) As Task(Of String)
        Return Task.Run(Function()
                            For i As Integer = 1 To 600
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    For Each b As Button In f.Controls.OfType(Of Button)()
                                        If b.Text = Botao OrElse b.Text = "OK" Then
                                            f.Invoke(New MethodInvoker(AddressOf b.PerformClick))
                                            Return f.Text
                                        End If
                                    Next
                                Next
                                Thread.Sleep(100)
                            Next
                            Return Nothing
                        End Function)
    End Function

    <Fact>
    Sub JanelaAbreComImagemEIcone()
        Dim Form As FormInstalador = Global.InstaladorCalmeDex.My.MyProject.Forms.FormInstalador
        Form.Show()
        Assert.True(Form.Visible)
        Assert.NotNull(Form.PictureBox1.Image)
        Assert.NotNull(Form.Icon)
        Form.Close()
    End Sub

    <Fact>
    Sub CancelarRespondidoNaoDeixaAJanelaAberta()
        Dim Form As FormInstalador = Global.InstaladorCalmeDex.My.MyProject.Forms.FormInstalador
        Form.Show()
        Dim Resposta = Responder("No")
        Form.btncancelar.PerformClick()
        Assert.Equal("AlvaTo - Instalador", Resposta.Result)
        Assert.True(Form.Visible)
        Assert.True(Form.btniniciar.Enabled)
        Form.Close()
    End Sub

End Class
