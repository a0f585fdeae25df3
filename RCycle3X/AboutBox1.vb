' About dialog that names itself after the application and opens fixed support web pages. On load
' it builds the window caption from the assembly title, or from the assembly name when no title is
' set. Each of the three link labels launches one URL in two stages: it first passes the URL
' straight to Process.Start, and if that throws it picks a platform-specific launcher command
' instead. The button handlers just close the form.
Imports System.IO

Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' アプリケーションのタイトルをダイアログ上部に設定します。  
        ' アセンブリのタイトル (ある場合) を優先
        '     その後、アプリケーション名を使用。
        Dim applicationTitle As String
        ' VB's <> treats Nothing as equal to "", so an unset title and an empty title both fall
        ' through to the assembly name.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            ' GetFileNameWithoutExtension strips only a trailing extension, so an assembly name of
            ' "RCycle3X" comes back unchanged and the caption becomes "バージョン情報 RCycle3X".
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Text = String.Format("バージョン情報 {0}", applicationTitle)
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim url As String = "https://rcycle-support.example/contents2/contact/contact.php"

        ' Linux/macOS など Processを直接指定
        Try
            ' Where shell execution is the default, as on .NET Framework, this opens the default
            ' browser directly. On .NET Core and later, UseShellExecute defaults to false, so
            ' passing a bare URL throws and the Catch branch below does the actual launch.
            Process.Start(url)

        Catch 'URL を受け取り、OSに合ったコマンドを実行
            ' The bare Catch takes any exception from the direct attempt. Windows then goes
            ' through cmd's start, Linux through xdg-open and macOS through open. On any other
            ' platform only a Yes/No message is shown, and the button the user picks is not read.
            If System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Windows) Then
                ' Windows の場合
                Process.Start(New ProcessStartInfo("cmd", $"/c start {url}"))
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Linux) Then
                ' Linux の場合
                Process.Start("xdg-open", url)
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.OSX) Then
                ' macOS の場合
                Process.Start("open", url)
            Else
                ' 対応していない OS の場合の処理
                MessageBox.Show("https://rcycle-support.example/contents2/contact/contact.phpに接続できません", "確認", MessageBoxButtons.YesNo)
            End If

        End Try
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Closes the dialog, as OKButton_Click does.
    ''' </summary>
    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click
        Close()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Same two-stage launch as the first link, with this document URL. The three handlers
        ' repeat the logic word for word, so a change to the fallback has to be made in each.
        Dim url As String = "https://rcycle-support.example/contents2/tools/RCycle_DOC.php"

        ' Linux/macOS など Processを直接指定
        Try
            Process.Start(url)

        Catch 'URL を受け取り、OSに合ったコマンドを実行
            If System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Windows) Then
                ' Windows の場合
                Process.Start(New ProcessStartInfo("cmd", $"/c start {url}"))
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Linux) Then
                ' Linux の場合
                Process.Start("xdg-open", url)
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.OSX) Then
                ' macOS の場合
                Process.Start("open", url)
            Else
                ' 対応していない OS の場合の処理
                MessageBox.Show("https://rcycle-support.example/contents2/tools/RCycle_DOC.phpに接続できません", "確認", MessageBoxButtons.YesNo)
            End If

        End Try
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Third copy of the launch pattern, here for the second contact page.
        Dim url As String = "https://rcycle-support.example/contents2/contact/sf_contact.php"

        ' Linux/macOS など Processを直接指定
        Try
            Process.Start(url)

        Catch 'URL を受け取り、OSに合ったコマンドを実行
            If System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Windows) Then
                ' Windows の場合
                Process.Start(New ProcessStartInfo("cmd", $"/c start {url}"))
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Linux) Then
                ' Linux の場合
                Process.Start("xdg-open", url)
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.OSX) Then
                ' macOS の場合
                Process.Start("open", url)
            Else
                ' 対応していない OS の場合の処理
                MessageBox.Show("https://rcycle-support.example/contents2/contact/sf_contact.phpに接続できません", "確認", MessageBoxButtons.YesNo)
            End If

        End Try
    End Sub
End Class
