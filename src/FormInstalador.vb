Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.IO.Compression
Public Class FormInstalador

    ''' <summary>
    ''' Both paths are assigned by the start button handler before the background worker starts, and
    ''' only the worker reads them.
    ''' </summary>
    Dim CaminhoLocal, CaminhoFTP As String


    ''' <summary>
    ''' Confirming ends the whole process at once with End, with no further cleanup. The default
    ''' button is No.
    ''' </summary>
    Private Sub btncancelar_Click(sender As Object, e As EventArgs) Handles btncancelar.Click
        If MsgBox("Deseja cancelar a instalação/atualização do software?", vbYesNo + vbDefaultButton2, "AlvaTo - Instalador") = vbYes Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Sets up the download paths, switches the form to a busy state and hands the work to the
    ''' background worker so the form stays responsive.
    ''' </summary>
    Sub btniniciar_Click(sender As Object, e As EventArgs) Handles btniniciar.Click

        CaminhoLocal = My.Computer.FileSystem.SpecialDirectories.Temp
        Directory.CreateDirectory(CaminhoLocal)
        ' The trailing separator lets later code append file names directly, for example the temp
        ' folder plus "\" plus the archive name.
        CaminhoLocal += "\"

        CaminhoFTP = "ftp://ftp.downloads.example/AlvaTo/DownloadsSoftwares/CalmeDex"

        ProgressBar1.Style = ProgressBarStyle.Marquee
        ProgressBar1.Visible = True

        lblinformacoes.Visible = True
        lblinformacoes.Text = "Instalando o Software, por gentileza aguarde..."

        ' Neither button is re-enabled, because the worker always ends the process itself.
        btniniciar.Enabled = False
        btncancelar.Enabled = False


        Me.BackgroundWorkerInstalando.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' Downloads the archive into the local folder. It then either extracts it straight into
    ''' Documents for a first install or refreshes an existing install, creates a desktop shortcut
    ''' and offers to launch the program. Errors from extracting or copying are caught and shown by
    ''' the inner handler, and the method still returns True. Only errors outside that block, such
    ''' as a failed download, return False.
    ''' </summary>
    Function EfetuarDownload(ByVal CaminhoFTP As String, ByRef CaminhoLocal As String) As Boolean

        Try

            Dim CaminhoLocalProgramaAlvaTo As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\"

            Dim usuarioFTP As String = "<FTP_USER>"
            Dim senhaFTP As String = "<FTP_PASSWORD>"

            Using FTPClient As WebClient = New WebClient
                FTPClient.Credentials = New NetworkCredential(usuarioFTP, senhaFTP)

                FTPClient.DownloadFile(CaminhoFTP & "/CalmeDex.zip", CaminhoLocal & "CalmeDex.zip")
            End Using

            Try

                If Not File.Exists(CaminhoLocal & "CalmeDex.zip") Then

                    MessageBox.Show("Arquivo ZIP não existe no local", "Não Existe ZIP", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' Whether the installer executable already exists under Documents decides
                    ' between a fresh install and an update.
                    If Not File.Exists(CaminhoLocalProgramaAlvaTo & "CalmeDex\InstaladorCalmeDex.exe") Then

                        System.IO.Compression.ZipFile.ExtractToDirectory(CaminhoLocal & "CalmeDex.zip", CaminhoLocalProgramaAlvaTo)


                    Else
                        ' Any earlier extracted folder in the temp location is removed first,
                        ' because ExtractToDirectory throws when a target file already exists.
                        If My.Computer.FileSystem.DirectoryExists(CaminhoLocal & "CalmeDex") Then
                            My.Computer.FileSystem.DeleteDirectory(CaminhoLocal & "CalmeDex", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                        End If

                        System.IO.Compression.ZipFile.ExtractToDirectory(CaminhoLocal & "CalmeDex.zip", CaminhoLocal)

                        Dim CaminhoLocalSemTerminador As String = CaminhoLocal & "CalmeDex\CalmeDex"

                        Dim files As String() = Directory.GetFiles(CaminhoLocalSemTerminador)
                        For Each f As String In files
                            ' Files whose names contain either marker are skipped, so the
                            ' installed copies stay as they are. Every other file overwrites its
                            ' installed counterpart.
                            If Not Path.GetFileName(f).Contains("ACBr") And Not Path.GetFileName(f).Contains("dllsat") Then
                                My.Computer.FileSystem.CopyFile(f, CaminhoLocalProgramaAlvaTo + "CalmeDex\CalmeDex\" & Path.GetFileName(f), True)
                            End If

                        Next

                        Dim Diretorio As String() = Directory.GetDirectories(CaminhoLocalSemTerminador)
                        For Each d As String In Diretorio
                            ' Subfolders are copied whole with overwrite, without the name filter
                            ' that is applied to files.
                            My.Computer.FileSystem.CopyDirectory(d, CaminhoLocalProgramaAlvaTo + "CalmeDex\CalmeDex\" & Path.GetFileName(d), True)
                        Next

                    End If

                    ' This runs after either branch finishes without an exception.
                    My.Computer.FileSystem.DeleteFile(CaminhoLocal & "CalmeDex.zip")

                    CriarAtalho(CaminhoLocalProgramaAlvaTo + "CalmeDex\CalmeDex\AlvaTo - Gestao Comercial.exe")

                    If MsgBox("Deseja abrir o Programa?", vbYesNo, "AlvaTo") = vbYes Then
                        System.Diagnostics.Process.Start(CaminhoLocalProgramaAlvaTo + "CalmeDex\CalmeDex\AlvaTo - Gestao Comercial.exe")
                    End If

                End If
            Catch ex As Exception

                MessageBox.Show("Erro : " & ex.Message, "Erro Arquivo ZIP", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Uses the Windows Script Host shell through late binding to create, or overwrite, a desktop
    ''' shortcut that points at the given executable.
    ''' </summary>
    Private Sub CriarAtalho(CaminhoLocalOriginal As String)

        Dim WScriptObj As Object
        WScriptObj = CreateObject("Wscript.Shell")

        Dim LinkAtalho As Object
        LinkAtalho = WScriptObj.CreateShortcut(My.Computer.FileSystem.SpecialDirectories.Desktop + "\AlvaTo Gestao Comercial.lnk")

        LinkAtalho.TargetPath = CaminhoLocalOriginal
        LinkAtalho.Save()


    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Both outcomes terminate the application with End.
    ''' </summary>
    Private Sub BackgroundWorkerInstalando_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerInstalando.DoWork

        If EfetuarDownload(CaminhoFTP, CaminhoLocal) Then
            End
        Else
            MsgBox("Desculpe, mas ocorreu um erro ao efetuar o download e instalar o software. Por Gentileza, tente novamente.", vbExclamation, "Instalador AlvaTo")
            End
        End If

    End Sub
End Class
