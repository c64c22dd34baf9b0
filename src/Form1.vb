Imports System.Data.SqlClient

Partial Class Form1

#Region "Declarations"

    'Strings d)s Settings
    Private updateServer As String = Get_BD_updateServer()
    ''' <summary>
    ''' Like updateServer above, these field initializers run while the form is being constructed,
    ''' so each one opens its own database connection before Form1_Load runs. Any failure shows a
    ''' message box at that point and leaves the field as an empty string.
    ''' </summary>
    Private updateFileName As String = Get_BD_updateFileName()
    Private changesFileName As String = Get_BD_changesFileName()
    Private updateUserName As String = Get_BD_updateUserName()
    ''' <summary>
    ''' The password column is stored encoded and is passed through SimpleCrypt here, so the value
    ''' handed to NetworkCredential and DownloadFile is the decoded one.
    ''' </summary>
    Private updatePassword As String = SimpleCrypt(Get_BD_updatePassword())

    Private msgboxTitle As String = "Actualização da Aplicação"
    ''' <summary>
    ''' Milliseconds, passed as the connection timeout argument of every
    ''' My.Computer.Network.DownloadFile call.
    ''' </summary>
    Private connTimeout As Integer = 8000 '8 segundos
    ''' <summary>
    ''' After an update, the old executable is renamed with this suffix, and the next check deletes
    ''' it through DeleteFile.
    ''' </summary>
    Private Const delExtension As String = ".delete"
    Private Const uptExtension As String = ".update"

    ''' <summary>
    ''' One client is shared by CheckUpdate and ProcuraUpdates, and each check reassigns its
    ''' Credentials before downloading.
    ''' </summary>
    Dim MyWebClient As New System.Net.WebClient

    'Strings  
    Dim txtInfo As String
    Dim txtChanges As String
    ''' <summary>
    ''' The pipe-split manifest: index 0 is the online version string, index 1 is the URL of the
    ''' main executable, and indexes 2 and up are URLs of extra files.
    ''' </summary>
    Dim txtInfoArray() As String
    ''' <summary>
    ''' appFullName, appDirectory and appName are filled by the Versao Select Case at the start of
    ''' each check routine and are read later when the files are renamed.
    ''' </summary>
    Dim appFullName As String
    Dim appDirectory As String
    Dim appName As String

#End Region

#Region "Functions"

    ''' <summary>
    ''' Adds 128 to each character code below 128 and subtracts 128 from each code above 128, so
    ''' applying it twice gives back the input; for example 'A' (65) becomes Chr(193), and Chr(193)
    ''' becomes 65 again.
    ''' </summary>
    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim Temp As String = ""
        Dim i As Integer
        ' Mid is 1-based, so the loop runs from 1 to Len(Text). The Mid statement replaces
        ' characters in place in the ByVal copy, so the caller's string is left unchanged.
        For i = 1 To Len(Text)
            If Asc(Mid(Text, i, 1)) < 128 Then
                Temp = (Asc(Mid(Text, i, 1)) + 128)
            ElseIf Asc(Mid(Text, i, 1)) > 128 Then
                Temp = (Asc(Mid(Text, i, 1)) - 128)
            End If
            Mid(Text, i, 1) = Chr(CInt(Temp))
        Next
        Return Text
    End Function

    ''' <summary>
    ''' Returns the first column of the first row of CONFIGURACOES through ExecuteScalar. On any
    ''' exception, including a failed connection or a value that cannot be converted to String, it
    ''' shows a message and returns String.Empty. The four Get_BD_ functions below follow the same
    ''' pattern and differ only in the column name and message.
    ''' </summary>
    Private Function Get_BD_updateServer()
        'Object a retornar
        Dim returnValue As String = String.Empty

        'Conexão à BD
        Dim sqlConnect As SqlConnection = Nothing
        Dim connString As String = My.Settings.ConnectionString

        'Tentar obter Array
        Try
            sqlConnect = New SqlConnection(connString)
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updateServer FROM CONFIGURACOES"
                .Connection = sqlConnect
            End With
            sqlConnect.Open()
            ' ExecuteScalar returns Nothing when the table has no rows, so returnValue is then
            ' Nothing rather than String.Empty.
            returnValue = sqlCommand.ExecuteScalar()

            'Retornar valores
        Catch ex As Exception
            MsgBox("Erro ao verificar servidor de actualizações!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            ' Runs whether or not the query succeeded. The guard covers the case where the
            ' SqlConnection constructor itself threw on a bad connection string.
            If sqlConnect IsNot Nothing Then sqlConnect.Close()
        End Try

        Return returnValue

    End Function

    Private Function Get_BD_updateFileName()
        'Object a retornar
        Dim returnValue As String = String.Empty

        'Conexão à BD
        Dim sqlConnect As SqlConnection = Nothing
        Dim connString As String = My.Settings.ConnectionString

        'Tentar obter Array
        Try
            sqlConnect = New SqlConnection(connString)
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updateFileName FROM CONFIGURACOES"
                .Connection = sqlConnect
            End With
            sqlConnect.Open()
            returnValue = sqlCommand.ExecuteScalar()

            'Retornar valores
        Catch ex As Exception
            MsgBox("Erro ao verificar ficheiro de actualização no servidor de actualizações!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            If sqlConnect IsNot Nothing Then sqlConnect.Close()
        End Try

        Return returnValue

    End Function

    Private Function Get_BD_changesFileName()
        'Object a retornar
        Dim returnValue As String = String.Empty

        'Conexão à BD
        Dim sqlConnect As SqlConnection = Nothing
        Dim connString As String = My.Settings.ConnectionString

        'Tentar obter Array
        Try
            sqlConnect = New SqlConnection(connString)
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_changesFileName FROM CONFIGURACOES"
                .Connection = sqlConnect
            End With
            sqlConnect.Open()
            returnValue = sqlCommand.ExecuteScalar()

            'Retornar valores
        Catch ex As Exception
            MsgBox("Erro ao verificar ficheiro de alterações no servidor de actualizações!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            If sqlConnect IsNot Nothing Then sqlConnect.Close()
        End Try

        Return returnValue

    End Function

    Private Function Get_BD_updateUserName()
        'Object a retornar
        Dim returnValue As String = String.Empty

        'Conexão à BD
        Dim sqlConnect As SqlConnection = Nothing
        Dim connString As String = My.Settings.ConnectionString

        'Tentar obter Array
        Try
            sqlConnect = New SqlConnection(connString)
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updateUserName FROM CONFIGURACOES"
                .Connection = sqlConnect
            End With
            sqlConnect.Open()
            returnValue = sqlCommand.ExecuteScalar()

            'Retornar valores
        Catch ex As Exception
            MsgBox("Erro ao verificar utilizador do servidor de actualizações!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            If sqlConnect IsNot Nothing Then sqlConnect.Close()
        End Try

        Return returnValue

    End Function

    Private Function Get_BD_updatePassword()
        'Object a retornar
        Dim returnValue As String = String.Empty

        'Conexão à BD
        Dim sqlConnect As SqlConnection = Nothing
        Dim connString As String = My.Settings.ConnectionString

        'Tentar obter Array
        Try
            sqlConnect = New SqlConnection(connString)
            Dim sqlCommand As New SqlCommand
            With sqlCommand
                .CommandType = CommandType.Text
                .CommandText = "SELECT BD_updatePassword FROM CONFIGURACOES"
                .Connection = sqlConnect
            End With
            sqlConnect.Open()
            returnValue = sqlCommand.ExecuteScalar()

            'Retornar valores
        Catch ex As Exception
            MsgBox("Erro ao verificar password do servidor de actualizações!", MsgBoxStyle.Exclamation, Application.ProductName)
        Finally
            If sqlConnect IsNot Nothing Then sqlConnect.Close()
        End Try

        Return returnValue

    End Function

    Private Function GetVersion(ByVal Version As String) As String

        Dim vArray() As String = Split(Version, ".")
        Return String.Format("{0:00000}{1:00000}{2:00000}{3:00000}", Int(vArray(0)), Int(vArray(1)), Int(vArray(2)), Int(vArray(3)))

    End Function

    ''' <summary>
    ''' Deletes every file matching FileName, which may contain wildcards. Errors on a single file
    ''' are ignored so the loop moves on to the next match, and errors from the search itself are
    ''' ignored too.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)

        Try
            Dim folder As String = IO.Path.GetDirectoryName(FileName)
            ' Dir returns only the file name without its folder, which is why the folder is taken
            ' separately and recombined before deleting.
            Dim filePath As String = Dir(FileName, FileAttribute.Normal)
            Do Until filePath = ""
                Try
                    IO.File.Delete(IO.Path.Combine(folder, filePath))
                Catch ex As Exception
                End Try
                ' Dir() with no argument continues the previous search and returns "" when there
                ' are no more matches, which ends the loop.
                filePath = Dir()
            Loop
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Kills every running process whose ProcessName equals the argument exactly. ProcessName has
    ''' no ".exe" suffix, so callers pass the bare name. The return value is always 0.
    ''' </summary>
    Function killprocess(ByVal processname As String)

        Dim myProcess() As Process  'array para multiplos processos
        Dim intCtr As Integer

        myProcess = Process.GetProcesses

        For intCtr = 0 To myProcess.GetUpperBound(0)
            If myProcess(intCtr).ProcessName = processname Then
                myProcess(intCtr).Kill()
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Runs the full update. It clears leftover files from an earlier run, downloads and compares
    ''' the manifest, and if the user agrees it kills the application, downloads the new files,
    ''' swaps the executables and can restart. Every exception not handled inside reaches the final
    ''' Catch and is shown with its message.
    ''' </summary>
    Sub CheckUpdate()

        'Selecionar versão
        Select Case My.Settings.Versao
            Case "INO" 'BrirobexGlass
                appFullName = Application.StartupPath + "\Brirobex Glass.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "Brirobex Glass"
            Case "IOP" 'Brirobex Optimizer Premium
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IOS" 'Brirobex Optimizer Standard
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IOB" 'Brirobex Optimizer Basic
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IND" 'Brirobex Industry
                appFullName = Application.StartupPath + "\Brirobex Industry.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "Brirobex Industry"
        End Select

        'Deletar ficehiros []
        DeleteFile(appFullName & delExtension)
        DeleteFile(appFullName & uptExtension)

        Try

            ' If the ping fails, nothing else happens and no message is shown.
            If My.Computer.Network.Ping(updateServer) Then

                Dim myCredentials As New System.Net.NetworkCredential

                With myCredentials
                    .UserName = updateUserName
                    .Password = updatePassword
                End With

                MyWebClient.Credentials = myCredentials

                ' updateFileName and changesFileName are used directly as the addresses to
                ' download, so the database stores full URLs.
                txtInfo = MyWebClient.DownloadString(updateFileName)

                'Adicionação do ficheiro changelog
                txtChanges = MyWebClient.DownloadString(changesFileName)
                rtbChanges.Text = txtChanges

                'Verificação
                txtInfoArray = txtInfo.Split("|")
                ' lblBuild.Text holds the trimmed contents of versao.log, set in Form1_Load.
                Dim VersaoActual As String = lblBuild.Text
                Dim VersaoOnline As String = txtInfoArray(0)

                ' The server can block updates by putting this sentinel as the first manifest
                ' field.
                If VersaoOnline = "UPDATES BLOQUEADOS" Then
                    MsgBox("UPDATES TEMPORARIAMENTE DESACTIVADOS!", vbInformation, Application.ProductName)
                    Return
                End If

                lblNewVersion.Text = txtInfoArray(0)

                Dim newVersionExist As Boolean = False
                ' Any difference counts as a new version, not only a higher one. For example, a
                ' local "2.0" against an online "1.9" still offers an update.
                If StrComp(VersaoActual, VersaoOnline) <> 0 Then newVersionExist = True

                If newVersionExist Then
                    If MsgBox("Existe uma nova actualização do programa." & vbNewLine & vbNewLine & _
                    "Deseja efectuar a actualização agora ?", vbYesNo + vbQuestion, Application.ProductName) = vbYes Then
                        'fechar o application

                        Application.DoEvents()
                        Me.Cursor = Cursors.WaitCursor

                        ' The application is killed before downloading so that its executable and
                        ' related files can be replaced and renamed.
                        Select Case My.Settings.Versao
                            Case "INO" 'BrirobexGlass
                                killprocess("Brirobex Glass")
                            Case "IOP" 'Brirobex Optimizer Premium
                                killprocess("BrirobexOptimizer")
                            Case "IOS" 'Brirobex Optimizer Standard
                                killprocess("BrirobexOptimizer")
                            Case "IOB" 'Brirobex Optimizer Basic
                                killprocess("BrirobexOptimizer")
                            Case "IND" 'Brirobex Industry
                                killprocess("Brirobex Industry")
                        End Select

                        'FICHEIRO Principal
                        Dim fName As String = txtInfoArray(1).Substring(txtInfoArray(1).LastIndexOf("/") + 1)
                        ' The arguments are: showUI False, connTimeout milliseconds, and overwrite
                        ' True. The local file name is the text after the last "/" of the URL; for
                        ' example ".../app_new.exe" is saved as appDirectory & "app_new.exe".
                        My.Computer.Network.DownloadFile(txtInfoArray(1), appDirectory & fName, updateUserName, updatePassword, False, connTimeout, True)

                        'FICHEIROS DEMAIS
                        '//Para haver mais ficheiros a fazer DOWNLOAD do FTP, basta ir ao array txtInfoArray
                        '//nele os ficheiros todos mais o ficheiro aplicação é q fazem parte do array e irá sempre haver a posição 0 do array 
                        '//corresponde ao update info do ficheiro aplicação e de 1 em diante irão ser todos os ficheiros q é preciso fazer download 
                        '//do FTP para a pasta do programa. é acrescentar mais um pipe "|" na linha de ficheiros txtInfo como 3º parâmetro, 
                        If txtInfoArray.Length - 1 >= 2 Then
                            ' Extra files start at index 2, because indexes 0 and 1 are the
                            ' version and the main executable.
                            For i As Byte = 2 To txtInfoArray.Length - 1 'o array de ficheiros começa em 1 e não em 0 e retira-se 1 pois para varrer o array dos ficheiros
                                Try
                                    ' Blank entries, such as one produced by a trailing pipe, are
                                    ' skipped.
                                    If Not String.IsNullOrEmpty(txtInfoArray(i).Trim) Then 'n considera se for uma string vazia
                                        Dim fUrl As String = txtInfoArray(i).Trim
                                        Dim f As String = txtInfoArray(i).Substring(txtInfoArray(i).LastIndexOf("/") + 1)
                                        ' Each extra download has its own Try, so a missing or
                                        ' broken link skips that one file without stopping the
                                        ' update.
                                        My.Computer.Network.DownloadFile(fUrl, appDirectory & f, updateUserName, updatePassword, False, connTimeout, True)
                                    End If
                                    'Link do ficheiro não existe, currupto ou de connexão
                                Catch ex As Exception
                                End Try
                            Next
                        End If

                        ' The swap only happens if the main download produced a file. Otherwise
                        ' the method ends without a message.
                        If IO.File.Exists(appDirectory & fName) Then

                            'Renomear
                            With My.Computer.FileSystem
                                ' RenameFile takes only the new name, not a path. appName &
                                ' ".exe.delete" matches appFullName & delExtension apart from
                                ' letter case, so the next check deletes this old copy.
                                .RenameFile(appFullName, appName & ".exe.delete")
                                ' The downloaded file takes the executable's name, so
                                ' Process.Start below launches the new version.
                                .RenameFile(appDirectory & fName, appName & ".exe")
                            End With

                            Me.Cursor = Cursors.Arrow

                            Dim msgReiniciar As String = "Terminou a actualização da aplicação." & vbNewLine & vbNewLine & _
                            "Deseja reiniciar o programa agora ?"
                            ' If the user answers No, the method returns with the new files in
                            ' place and the updater stays open.
                            Dim answer As DialogResult = MessageBox.Show(msgReiniciar, msgboxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)

                            If answer = Windows.Forms.DialogResult.Yes Then

                                Application.DoEvents()

                                'Registo de Ficheiros em uso para o funcionamento do Optimizador DX
                                Dim REGSVR_Optimal2Dx As String = "REGSVR32 /S " & ControlChars.Quote & Application.StartupPath & "\OPTIMAL2DX.DLL" & ControlChars.Quote

                                ' Regsvr32 runs hidden and silently before the launch, except for
                                ' the "IND" setting, which only starts its executable.
                                Try
                                    Select Case My.Settings.Versao
                                        Case "INO" 'BrirobexGlass
                                            Shell(REGSVR_Optimal2Dx, AppWinStyle.Hide)
                                            Process.Start(Application.StartupPath & "\" & "Brirobex Glass.exe")
                                        Case "IOP" 'Brirobex Optimizer Premium
                                            Shell(REGSVR_Optimal2Dx, AppWinStyle.Hide)
                                            Process.Start(Application.StartupPath & "\" & "BrirobexOptimizer.exe")
                                        Case "IOS" 'Brirobex Optimizer Standard
                                            Shell(REGSVR_Optimal2Dx, AppWinStyle.Hide)
                                            Process.Start(Application.StartupPath & "\" & "BrirobexOptimizer.exe")
                                        Case "IOB" 'Brirobex Optimizer Basic
                                            Shell(REGSVR_Optimal2Dx, AppWinStyle.Hide)
                                            Process.Start(Application.StartupPath & "\" & "BrirobexOptimizer.exe")
                                        Case "IND" 'Brirobex Industry
                                            Process.Start(Application.StartupPath & "\" & "Brirobex Industry.exe")

                                    End Select
                                Catch ex As Exception
                                    MsgBox("Erro ao executar software!", MsgBoxStyle.Exclamation, Application.ProductName)
                                End Try

                                ' The updater exits even if starting the application failed.
                                Application.Exit()

                            End If

                        End If

                    Else
                        ' The user declined, so nothing has been killed or downloaded.
                        Exit Sub

                    End If

                Else
                    MsgBox("O seu software está actualizado!", vbInformation, Application.ProductName)

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um erro na actualização do ficheiro. Mensagem original: " & ex.Message, msgboxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same cleanup, ping, manifest download and comparison as CheckUpdate, but only
    ''' enables btnUpdate when the versions differ. btnUpdate then calls CheckUpdate, which
    ''' downloads the manifest again and asks for confirmation before changing anything.
    ''' </summary>
    Sub ProcuraUpdates()

        'Selecionar versão
        Select Case My.Settings.Versao
            Case "INO" 'BrirobexGlass
                appFullName = Application.StartupPath + "\Brirobex Glass.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "Brirobex Glass"
            Case "IOP" 'Brirobex Optimizer Premium
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IOS" 'Brirobex Optimizer Standard
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IOB" 'Brirobex Optimizer Basic
                appFullName = Application.StartupPath + "\BrirobexOptimizer.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "BrirobexOptimizer"
            Case "IND" 'Brirobex Industry
                appFullName = Application.StartupPath + "\Brirobex Industry.EXE"
                appDirectory = Application.StartupPath + "\"
                appName = "Brirobex Industry"
        End Select

        'Deletar ficehiros []
        DeleteFile(appFullName & delExtension)
        DeleteFile(appFullName & uptExtension)

        Try

            ' When the ping fails, btnUpdate keeps its current Enabled state and no message is
            ' shown.
            If My.Computer.Network.Ping(updateServer) Then

                Dim myCredentials As New System.Net.NetworkCredential

                With myCredentials
                    .UserName = updateUserName
                    .Password = updatePassword
                End With

                MyWebClient.Credentials = myCredentials

                txtInfo = MyWebClient.DownloadString(updateFileName)

                'Adicionação do ficheiro changelog
                txtChanges = MyWebClient.DownloadString(changesFileName)
                rtbChanges.Text = txtChanges

                'Verificação
                txtInfoArray = txtInfo.Split("|")
                Dim VersaoActual As String = lblBuild.Text
                Dim VersaoOnline As String = txtInfoArray(0)

                If VersaoOnline = "UPDATES BLOQUEADOS" Then
                    MsgBox("UPDATES TEMPORARIAMENTE DESACTIVADOS!", vbInformation, Application.ProductName)
                    ' Returning here leaves btnUpdate as it was, so blocked updates do not enable
                    ' it.
                    Return
                End If

                lblNewVersion.Text = txtInfoArray(0)

                Dim newVersionExist As Boolean = False
                If StrComp(VersaoActual, VersaoOnline) <> 0 Then newVersionExist = True

                If newVersionExist Then
                    ' Enabled for any difference in the version string, matching the StrComp test
                    ' in CheckUpdate.
                    btnUpdate.Enabled = True
                Else
                    btnUpdate.Enabled = False
                    MsgBox("O seu software está actualizado!", vbInformation, Application.ProductName)

                End If

            End If

        Catch ex As Exception
            ' The message is the same as in CheckUpdate, so the user cannot tell whether the
            ' search or the update failed.
            MessageBox.Show("Ocorreu um erro na actualização do ficheiro. Mensagem original: " & ex.Message, msgboxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Botões/Events"

    ''' <summary>
    ''' CheckUpdate repeats the version check before offering to install.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdate.Click
        'Procurar e Fazer Updates Aplicação
        CheckUpdate()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Application.Exit ends the updater without touching any files.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Sets the titles from the Versao setting and loads the local version. An unknown Versao
    ''' leaves the designer titles in place. ReadAllText throws if versao.log is missing from the
    ''' startup folder.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Alterar texto do LABEL de acordo com a versão selectionada
        Select Case My.Settings.Versao
            Case "INO"
                lblTitle.Text = "INOVAGLASS UPDATER"
                Me.Text = "INOVAGLASS UPDATER"
            Case "IOP"
                lblTitle.Text = "BRIROBEX OPTIMIZER PREMIUM UPDATER"
                Me.Text = "BRIROBEX OPTIMIZER PREMIUM UPDATER"
            Case "IOS"
                lblTitle.Text = "BRIROBEX OPTIMIZER STANDARD UPDATER"
                Me.Text = "BRIROBEX OPTIMIZER STANDARD UPDATER"
            Case "IOB"
                lblTitle.Text = "BRIROBEX OPTIMIZER BASIC UPDATER"
                Me.Text = "BRIROBEX OPTIMIZER BASIC UPDATER"
            Case "IND"
                lblTitle.Text = "BRIROBEX INDUSTRY UPDATER"
                Me.Text = "BRIROBEX INDUSTRY UPDATER"
        End Select

        'Ver versão actual
        lblBuild.Text = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\versao.log").trim

    End Sub

    ''' <summary>
    ''' Only searches and sets btnUpdate; installing needs a separate click on btnUpdate.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        'Proucar Updates para o software
        ProcuraUpdates()
    End Sub

#End Region

End Class
