Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Drives Form1 as the program creates it, in run/app as run.sh lays it out, against the database
' stand-in and the FTP server that run.sh starts. The tests answer each message box themselves.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The ftp folder sits next to the startup folder and is the FTP server's root. The tests read
    ''' from it and temporarily edit it there.
    ''' </summary>
    Private ReadOnly app As String = Application.StartupPath
    Private ReadOnly ftp As String = Path.Combine(app, "..", "ftp")
    ''' <summary>
    ''' Holds the text of each message box that AnswerYes answered. Opened clears it, so assertions
    ''' see only the boxes shown since the last form opened.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' This is a Windows Forms timer, so its ticks run on the UI thread. They still fire while a
    ''' modal message box runs its own message loop. That is how boxes shown synchronously, during
    ''' Show or PerformClick, get answered.
    ''' </summary>
    Private ReadOnly answerer As New Timer With {.Interval = 100}

    Public Sub New()
        ' Each test starts with the installed version set to 1.0.0. The form shows this version in
        ' lblBuild.
        File.WriteAllText(Path.Combine(app, "versao.log"), "1.0.0")
        AddHandler answerer.Tick, AddressOf AnswerYes
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        ' Throws away the settings the tests changed in memory, Versao and ConnectionString, so
        ' the next test sees the saved values.
        My.MySettings.Default.Reload()
    End Sub

    <Fact>
    Public Sub StartShowsTheTitleTheInstalledVersionAndTheSettingsFromTheTable()
        For Each versao As String In {"INO", "IND"}
            My.MySettings.Default("Versao") = versao
            Using form As Form1 = Opened()
                Dim title As String = If(versao = "INO", "INOVAGLASS UPDATER", "BRIROBEX INDUSTRY UPDATER")
                Assert.Equal(title, form.Text)
                Assert.Equal(title, form.lblTitle.Text)
                Assert.Equal("1.0.0", form.lblBuild.Text)
                ' Reads the form's private fields by reflection, in the same order as the expected
                ' values.
                Assert.Equal({"localhost", "ftp://127.0.0.1:2121/info.txt", "ftp://127.0.0.1:2121/changes.txt", "pelvalix", "segredo"},
                             {"updateServer", "updateFileName", "changesFileName", "updateUserName", "updatePassword"}.Select(
                                 Function(name) CStr(GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub WithNoDatabaseOrAMistypedConnectionStringTheFormShowsItsErrorsAndStillOpens()
        ' The first string points at port 1, where nothing listens. The second misspells the
        ' Password keyword.
        For Each connection As String In {"Data Source=localhost,1;User ID=pelvalix;Password=pelvalix", "Data Source=localhost;User ID=pelvalix;Pasword=pelvalix"}
            My.MySettings.Default("ConnectionString") = connection
            Using form As Form1 = Opened()
                ' Both cases give exactly five message boxes, the fifth being the password-check
                ' error, and the form still gets its title.
                Assert.Equal(5, messages.Count)
                Assert.Equal("Erro ao verificar password do servidor de actualizações!", messages(4))
                Assert.Equal("INOVAGLASS UPDATER", form.Text)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SearchShowsTheOnlineVersionAndSaysWhenUpToDateOrBlocked()
        Using form As Form1 = Opened()
            form.btnSearch.PerformClick()
            ' Installed 1.0.0 against online 1.0.1 is newer, so no box appears and Update is
            ' enabled.
            Assert.Empty(messages)
            Assert.Contains("Versão 1.0.1", form.rtbChanges.Text)
            Assert.Equal("1.0.1", form.lblNewVersion.Text)
            Assert.True(form.btnUpdate.Enabled)
        End Using

        ' The installed version now equals the online one.
        File.WriteAllText(Path.Combine(app, "versao.log"), "1.0.1")
        Using form As Form1 = Opened()
            form.btnSearch.PerformClick()
            Assert.Equal({"O seu software está actualizado!"}, messages)
            Assert.False(form.btnUpdate.Enabled)
        End Using

        Dim info As String = Path.Combine(ftp, "info.txt")
        Dim text As String = File.ReadAllText(info)
        ' Replaces info.txt on the FTP root with the blocking text. The Finally block puts the
        ' original back for the other tests.
        File.WriteAllText(info, "UPDATES BLOQUEADOS")
        Try
            Using form As Form1 = Opened()
                form.btnSearch.PerformClick()
                Assert.Equal({"UPDATES TEMPORARIAMENTE DESACTIVADOS!"}, messages)
                Assert.False(form.btnUpdate.Enabled)
            End Using
        Finally
            File.WriteAllText(info, text)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateSwapsTheProgramForTheNewOneAndStartsIt()
        ' Removes what an earlier run left behind, so the existence checks below reflect only this
        ' run.
        For Each name As String In {"Brirobex Glass.exe", "Brirobex Glass.exe.delete", "LEIAME.txt", "started.log"}
            File.Delete(Path.Combine(app, name))
        Next
        ' The installed copy is named with ".EXE", and the check after the update expects that
        ' name to be gone.
        File.Copy(Path.Combine(ftp, "Brirobex Glass.exe.update"), Path.Combine(app, "Brirobex Glass.EXE"), True)
        Using form As Form1 = Opened()
            form.btnSearch.PerformClick()
            form.btnUpdate.PerformClick()
            ' Expects exactly two boxes, the second reporting that the update ended.
            Assert.Equal(2, messages.Count)
            Assert.StartsWith("Terminou a actualização", messages(1))
        End Using
        Application.DoEvents() 'takes the quit message that Application.Exit leaves for the next message loop
        Assert.False(File.Exists(Path.Combine(app, "Brirobex Glass.EXE")))
        Assert.True(File.Exists(Path.Combine(app, "Brirobex Glass.exe.delete")))
        Assert.Equal(File.ReadAllBytes(Path.Combine(ftp, "Brirobex Glass.exe.update")), File.ReadAllBytes(Path.Combine(app, "Brirobex Glass.exe")))
        Assert.Equal(File.ReadAllText(Path.Combine(ftp, "LEIAME.txt")), File.ReadAllText(Path.Combine(app, "LEIAME.txt")))
        Dim started As String = Path.Combine(app, "started.log")
        ' Polls every 100 ms for up to 10 seconds for started.log, which the started program
        ' appends to next to itself.
        For i As Integer = 1 To 100
            If File.Exists(started) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The started program logs its own path, so this shows that the ".exe" copy was the one
        ' started.
        Assert.EndsWith("Brirobex Glass.exe", File.ReadAllText(started).Trim())
    End Sub

    <Fact>
    Public Sub CancelarClosesTheForm()
        Dim form As Form1 = Opened()
        form.btnCancel.PerformClick()
        Assert.True(form.IsDisposed)
        Application.DoEvents() 'takes the quit message that Application.Exit leaves for the next message loop
    End Sub

    ' Opens Form1 as the program does, with no messages yet and each message box to come answered.
    Private Function Opened() As Form1
        ' Boxes can appear while the form loads, during Show. So the list is cleared and the timer
        ' started before the form is created.
        messages.Clear()
        answerer.Start()
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    ' Answers Yes to the message box that is open, and notes its text.
    Private Sub AnswerYes(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms
            ' Takes the first modal form that has not been answered yet, one per tick. Setting its
            ' DialogResult closes it, and its ShowDialog returns Yes.
            If box.Modal AndAlso box.DialogResult = DialogResult.None Then
                ' Reads the box's text from the private msgbox_text field of the message box form,
                ' so this depends on that class's internals.
                messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                box.DialogResult = DialogResult.Yes
                Exit For
            End If
        Next
    End Sub

End Class
