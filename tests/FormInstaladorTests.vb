' Testes do instalador: a janela, o Cancelar e o EfetuarDownload contra o servidor FTP de stubs/.
' O processo de teste roda com HOME numa pasta de rascunho com Desktop (Documentos e Área de Trabalho no Mono).
Public Class FormInstaladorTests

    Const CaminhoFTP As String = "ftp://ftp.downloads.example/AlvaTo/DownloadsSoftwares/CalmeDex"

    ''' <summary>
    ''' Install folder that EfetuarDownload is expected to fill. It sits under MyDocuments, and the
    ''' tests at 83 and 96 reset or reuse it, so these tests share state on disk.
    ''' </summary>
    Shared ReadOnly Instalacao As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalmeDex")
    ''' <summary>
    ''' With the WscriptShell class in stubs, Save writes only the target path as plain text to this
    ''' file, which is why the test at 91 can check it with ReadAllText.
    ''' </summary>
    Shared ReadOnly Atalho As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "AlvaTo Gestao Comercial.lnk")

    ' Responde, de outra thread, à caixa de mensagem que aparecer: clica o botão com esse texto (ou OK) e devolve o título dela.
    Shared Function Responder(ByVal Botao As String) As Task(Of String)
        ' Polls every 100 ms for up to 600 rounds, about a minute, then returns Nothing so that a
        ' test waiting on Result cannot block forever.
        Return Task.Run(Function()
                            For i As Integer = 1 To 600
                                ' ToArray takes a snapshot of the open forms, since the collection
                                ' can change while this background thread walks it.
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    For Each b As Button In f.Controls.OfType(Of Button)()
                                        ' A button labelled OK is also accepted, so a box with
                                        ' only OK gets answered whatever Botao asks for.
                                        If b.Text = Botao OrElse b.Text = "OK" Then
                                            ' The click is marshalled to the form's UI thread with
                                            ' Invoke, because a control must not be clicked from
                                            ' this worker thread.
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

    Shared Function Instalar(ByVal Caminho As String, ByVal Botao As String, ByRef Titulo As String) As Boolean
        Dim Form As New FormInstalador
        ' The responder starts before EfetuarDownload, which runs on this thread, so any message
        ' box it shows is answered from the other thread.
        Dim Resposta = Responder(Botao)
        Dim CaminhoLocal As String = Path.GetTempPath()
        Instalar = Form.EfetuarDownload(Caminho, CaminhoLocal)
        ' Result waits for the responder and holds Nothing if no box was found in time.
        Titulo = Resposta.Result
        Form.Dispose()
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
        ' Answering No to the cancel prompt must leave the window open with Iniciar still enabled.
        Dim Resposta = Responder("No")
        Form.btncancelar.PerformClick()
        Assert.Equal("AlvaTo - Instalador", Resposta.Result)
        Assert.True(Form.Visible)
        Assert.True(Form.btniniciar.Enabled)
        Form.Close()
    End Sub

    <Fact>
    Sub InstalaNosDocumentosComAtalho()
        ' Removes any earlier install and shortcut so the asserts see fresh output.
        If Directory.Exists(Instalacao) Then Directory.Delete(Instalacao, True)
        File.Delete(Atalho)
        Dim Titulo As String = Nothing
        Assert.True(Instalar(CaminhoFTP, "No", Titulo))
        Assert.Equal("AlvaTo", Titulo)
        Assert.True(File.Exists(Path.Combine(Instalacao, "InstaladorCalmeDex.exe")))
        Assert.True(File.Exists(Path.Combine(Instalacao, "CalmeDex", "Schemas", "leiame.txt")))
        ' The downloaded zip must not be left in the temp folder.
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "CalmeDex.zip")))
        Assert.EndsWith("CalmeDex\CalmeDex\AlvaTo - Gestao Comercial.exe", File.ReadAllText(Atalho))
    End Sub

    <Fact>
    Sub AtualizaMantendoOsArquivosACBrEDllsat()
        ' Test order is not fixed, so this installs first if no earlier run has.
        If Not File.Exists(Path.Combine(Instalacao, "InstaladorCalmeDex.exe")) Then Instalar(CaminhoFTP, "No", Nothing)
        Dim Pasta As String = Path.Combine(Instalacao, "CalmeDex")
        ' Marks four files as local. After the update, the two .ini files must keep this content,
        ' while the exe and leiame.txt must be replaced.
        For Each Arquivo In {"ACBrLib.ini", "dllsat.ini", "AlvaTo - Gestao Comercial.exe", Path.Combine("Schemas", "leiame.txt")}
            File.WriteAllText(Path.Combine(Pasta, Arquivo), "local")
        Next
        Dim Titulo As String = Nothing
        Assert.True(Instalar(CaminhoFTP, "No", Titulo))
        Assert.Equal("AlvaTo", Titulo)
        Assert.Equal("local", File.ReadAllText(Path.Combine(Pasta, "ACBrLib.ini")))
        Assert.Equal("local", File.ReadAllText(Path.Combine(Pasta, "dllsat.ini")))
        Assert.NotEqual("local", File.ReadAllText(Path.Combine(Pasta, "AlvaTo - Gestao Comercial.exe")))
        Assert.NotEqual("local", File.ReadAllText(Path.Combine(Pasta, "Schemas", "leiame.txt")))
    End Sub

    <Fact>
    Sub DownloadQueFalhaMostraOErroEDevolveFalse()
        Dim Titulo As String = Nothing
        ' A missing path makes the download fail. The error box is answered with OK, and a
        ' non-null title shows that it appeared.
        Assert.False(Instalar(CaminhoFTP & "/Inexistente", "OK", Titulo))
        Assert.NotNull(Titulo)
    End Sub
End Class
