' Windows Forms front end that looks for .NET Framework version folders under the Windows
' directory that contain aspnet_regsql.exe. It builds that tool's command line from the chosen
' connection, session-state storage type and add/remove action, runs the tool and shows its
' output. Form_Load sets mFrameworkRoot and fills the version list, and btnAction_Click depends on
' both. The CheckedChanged handlers keep each input enabled only while its radio option applies.
' Every user value goes through QuoteArgument before it is added to the argument string.
Imports System.IO
Imports System.Text

Public Class frmMain

    ''' <summary>
    ''' Looked up in each version folder when the list is filled, and again for the selected folder
    ''' before the tool runs.
    ''' </summary>
    Private Const cToolExeName As String = "aspnet_regsql.exe"
    ''' <summary>
    ''' Set only in Form_Load, and only when the Windows path is found; btnAction_Click combines it
    ''' with the selected version name.
    ''' </summary>
    Private mFrameworkRoot As String = Nothing

    ''' <summary>
    ''' Form_Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '無効になっている部分の初期化(有効になっている部分はデザイナーの設定をそのまま使う)
        lblServer.Enabled = optConnectPart.Checked
        ' Same enable rules as optConnect_CheckedChanged and optWayConnect_CheckedChanged, applied
        ' once so the start state matches the designer's checked options.
        txtServe.Enabled = lblServer.Enabled
        optWayConnectWin.Enabled = lblServer.Enabled
        optWayConnectSQL.Enabled = lblServer.Enabled
        lblUser.Enabled = optConnectPart.Checked And optWayConnectSQL.Checked
        txtUser.Enabled = lblUser.Enabled
        lblPassword.Enabled = lblUser.Enabled
        txtPassword.Enabled = lblUser.Enabled
        txtConnectString.Enabled = optConnectStringSet.Checked
        txtDBCustom.Enabled = optDBCustom.Checked

        '.NET Framework Rootの収集
        cmbVersion.Items.Clear()

        '変数宣言
        Dim vWinRoot As String
        Dim vNetRoot As String
        Dim vResult As Boolean = True

        'winフォルダの取得
        Try
            ' windir is tried first; SystemRoot is the fallback.
            vWinRoot = System.Environment.GetEnvironmentVariable("windir")
            If Len(vWinRoot) < 1 Then
                vWinRoot = System.Environment.GetEnvironmentVariable("SystemRoot") '環境変数windirが取得できない場合のバックアッププラン
            End If
            ' The length must exceed 1, so an empty or one-character value counts as not found.
            vResult = (Len(vWinRoot) > 1)
            If Not vResult Then
                MessageBox.Show("Windows システムルートパスが取得できません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            'Framework系フォルダのPath格納
            If vResult Then
                ' For example, a windir of C:\Windows gives C:\Windows\Microsoft.NET\Framework.
                vNetRoot = "Microsoft.NET" & Path.DirectorySeparatorChar & "Framework"

                mFrameworkRoot = Path.Combine(vWinRoot, vNetRoot)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            vResult = False
        End Try

        ' Without a framework root no version can be listed, so the action button is disabled and
        ' the rest of loading is skipped.
        If Not vResult Then
            btnAction.Enabled = False
            Exit Sub
        End If


        'Frameworkフォルダの取得
        Dim vDirExceptfiles() As String
        Dim vIndex As Integer
        Dim vVersionRoot As String
        Try
            ' If the Framework folder is missing, GetDirectories throws and the list stays empty;
            ' the button stays enabled, but a click then stops at the "no version selected" check.
            vDirExceptfiles = Directory.GetDirectories(mFrameworkRoot)

            For vIndex = 0 To vDirExceptfiles.Length - 1
                'aspnet_regsql.exe が存在するのなら、バージョン候補にいれてやる。
                vVersionRoot = Path.Combine(mFrameworkRoot, vDirExceptfiles(vIndex))
                If File.Exists(Path.Combine(vVersionRoot, cToolExeName)) Then
                    cmbVersion.Items.Add(Path.GetFileName(vDirExceptfiles(vIndex)))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            vResult = False
        End Try

        If vResult Then
            Dim vIndex2 As Integer
            Dim vStringVersion As String

            '初期表示値設定
            cmbVersion.SelectedIndex = -1

            'アセンブリがビルドされた時のフレームワークバージョンを取得
            vStringVersion = System.Reflection.Assembly.GetExecutingAssembly().ImageRuntimeVersion.ToLower()
            For vIndex2 = 0 To cmbVersion.Items.Count - 1
                If cmbVersion.Items(vIndex2).ToString.ToLower().Equals(vStringVersion) Then
                    cmbVersion.SelectedIndex = vIndex2
                    Exit For
                End If
            Next

        End If

    End Sub


    ''' <summary>
    ''' 実行ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAction.Click

        '--------------------------------------------
        'ツール/引数の確認

        If cmbVersion.SelectedItem Is Nothing Then
            MessageBox.Show("使用する.NETバージョンが指定されていません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Dim vToolPath As String
        Dim vDatabaseName As String
        Dim vUserName As String
        Dim vPassword As String
        Dim vServerName As String
        Dim vConnectString As String
        ' The path is rebuilt from the selected folder name and checked again, so the tool still
        ' exists at the moment of running.
        vToolPath = Path.Combine(Path.Combine(mFrameworkRoot, cmbVersion.SelectedItem.ToString), cToolExeName)
        If Not File.Exists(vToolPath) Then
            MessageBox.Show("ASP.NET IIS 登録ツール が見つかりません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        '接続先の確認
        vServerName = txtServe.Text.Trim()
        ' The checks run in order; the first failure shows a warning, usually focuses the field
        ' and exits before any process is built.
        If optConnectPart.Checked And vServerName.Length < 1 Then
            MessageBox.Show("サーバー名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtServe.Focus()
            Exit Sub
        End If

        vConnectString = txtConnectString.Text.Trim()
        If optConnectStringSet.Checked And vConnectString.Length < 1 Then
            MessageBox.Show("接続文字列を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtConnectString.Focus()
            Exit Sub
        End If

        ' The sign-in choice is checked only in part mode; in connection-string mode it is
        ' ignored.
        If optConnectPart.Checked And optWayConnectWin.Checked = False And optWayConnectSQL.Checked = False Then
            MessageBox.Show("認証方法を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Stay Nothing unless SQL sign-in is used, and only that case reads them when the
        ' arguments are built.
        vUserName = Nothing
        vPassword = Nothing
        If optConnectPart.Checked And optWayConnectSQL.Checked Then
            vUserName = txtUser.Text.Trim()
            If vUserName.Length < 1 Then
                MessageBox.Show("ユーザー名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUser.Focus()
                Exit Sub
            End If

            ' Unlike the other fields the password is not trimmed, so spaces are kept; an empty
            ' one is allowed after the Yes answer and is passed as an empty quoted argument.
            vPassword = txtPassword.Text
            If vPassword.Length < 1 Then
                If MessageBox.Show("パスワードが入力されていません。" & vbCrLf & _
                                   "このまま続行して宜しいですか？", _
                                   Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    txtPassword.Focus()
                    Exit Sub
                End If
            End If
        End If


        'キチンとモード指定されているのかの確認
        If optDBTemp.Checked = False And optDBState.Checked = False And optDBCustom.Checked = False Then
            MessageBox.Show("設定方法を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only the custom storage type needs a database name.
        vDatabaseName = Nothing
        If optDBCustom.Checked Then
            vDatabaseName = txtDBCustom.Text.Trim
            If vDatabaseName.Length < 1 Then
                MessageBox.Show("データベース名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDBCustom.Focus()
                Exit Sub
            End If
        End If

        If optActionAdd.Checked = False And optActionRemove.Checked = False Then
            MessageBox.Show("実行する処理を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            optActionAdd.Focus()
            Exit Sub
        End If


        '-------------------------------------------
        '実行準備・指定
        Dim pWakeApplicationInfo As ProcessStartInfo
        pWakeApplicationInfo = New ProcessStartInfo()
        '
        'ツールを直接起動する(入力値がコマンドとして解釈されないようにする)
        pWakeApplicationInfo.FileName = vToolPath
        '標準入力をリダイレクト
        pWakeApplicationInfo.RedirectStandardInput = False
        '標準出力をリダイレクト
        pWakeApplicationInfo.RedirectStandardOutput = True
        'shell起動をオフ
        pWakeApplicationInfo.UseShellExecute = False
        '新しいウィンドウを開かない(コンソール版の場合は false 必須
        pWakeApplicationInfo.CreateNoWindow = False

        '引数設定
        pWakeApplicationInfo.Arguments = String.Empty

        'パラメーターの設定
        If optConnectPart.Checked Then pWakeApplicationInfo.Arguments &= " -S " & QuoteArgument(vServerName)
        ' -C passes the connection string in place of -S and the sign-in flags.
        If optConnectStringSet.Checked Then
            ' This is the only connection argument when set; the -S part above is added only in
            ' part mode.
            pWakeApplicationInfo.Arguments &= " -C " & QuoteArgument(vConnectString)
        ElseIf optWayConnectWin.Checked Then
            pWakeApplicationInfo.Arguments &= " -E"
        Else
            ' Reached only in part mode with SQL sign-in, because the checks above require one of
            ' the two sign-in options.
            pWakeApplicationInfo.Arguments &= " -U " & QuoteArgument(vUserName)
            pWakeApplicationInfo.Arguments &= " -P " & QuoteArgument(vPassword)
        End If


        ' For example, server MYSRV, Windows sign-in, add and temp storage give: -S "MYSRV" -E
        ' -ssadd -sstype t.
        If optActionAdd.Checked Then
            pWakeApplicationInfo.Arguments &= " -ssadd"
        Else
            pWakeApplicationInfo.Arguments &= " -ssremove"
        End If

        ' The -sstype value is t, p or c. Only c takes -d, which is why a database name is
        ' required above only for the custom option.
        pWakeApplicationInfo.Arguments &= " -sstype"
        If optDBTemp.Checked Then
            pWakeApplicationInfo.Arguments &= " t"
        ElseIf optDBState.Checked Then
            pWakeApplicationInfo.Arguments &= " p"
        Else
            pWakeApplicationInfo.Arguments &= " c"
            ' For example, database ASPState gives -sstype c -d "ASPState".
            pWakeApplicationInfo.Arguments &= " -d " & QuoteArgument(vDatabaseName)
        End If


        '------------------------------------------
        '実行
        Dim vTools As Process = Nothing
        Dim vProcessResult As Boolean = True
        Dim vOutput As String = Nothing
        '
        Try
            ' With UseShellExecute off the exe starts directly, and the tool splits the whole
            ' Arguments string itself, which is why each value is quoted.
            vTools = Process.Start(pWakeApplicationInfo)
            ' The output is read to its end before waiting, so a full pipe cannot stop the tool.
            ' This blocks the UI thread until the tool exits. The exit code is not read, so
            ' vProcessResult only means that starting and waiting did not throw.
            vOutput = vTools.StandardOutput.ReadToEnd()
            vTools.WaitForExit()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            vProcessResult = False
        Finally
            If Not vTools Is Nothing Then
                Try
                    ' Close and Dispose sit in a nested Finally so Dispose runs even if Close
                    ' throws.
                    vTools.Close()
                Finally
                    vTools.Dispose()
                    vTools = Nothing
                End Try
            End If
        End Try


        ' The tool's own result is not checked, so the message shows its output and asks the
        ' user to confirm it.
        If vProcessResult Then
            MessageBox.Show("処理を実行しました。" & vbCrLf & _
                            "処理結果を確認してください。" & vbCrLf & vbCrLf & vOutput, _
                            Me.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If

    End Sub


    ''' <summary>
    ''' コマンドライン引数を1つの値として引用符で囲む
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        ' Nothing becomes an empty string, so an empty value still yields a "" argument rather
        ' than disappearing.
        If value Is Nothing Then value = String.Empty
        Dim vBuilder As New StringBuilder()
        ' Counts backslashes not yet written; they are emitted only when the next character shows
        ' whether they must be doubled.
        Dim vSlashes As Integer = 0
        vBuilder.Append(""""c)
        For Each vChar As Char In value
            If vChar = "\"c Then
                vSlashes += 1
            Else
                If vChar = """"c Then
                    ' Backslashes before a quote are doubled and one more escapes the quote: x\"
                    ' becomes x\\\" inside the outer quotes.
                    vBuilder.Append("\"c, vSlashes * 2 + 1)
                Else
                    ' Backslashes not followed by a quote are literal and are written unchanged.
                    vBuilder.Append("\"c, vSlashes)
                End If
                vBuilder.Append(vChar)
                vSlashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so the closing quote is not escaped: C:\dir\ becomes
        ' "C:\dir\\".
        vBuilder.Append("\"c, vSlashes * 2)
        vBuilder.Append(""""c)
        Return vBuilder.ToString()
    End Function


    ''' <summary>
    ''' 終了ボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Connect Radio Change
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub optConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optConnectStringSet.CheckedChanged, optConnectPart.CheckedChanged
        ' The server and sign-in choices apply only in part mode; the user and password fields
        ' also need SQL sign-in.
        lblServer.Enabled = optConnectPart.Checked
        txtServe.Enabled = lblServer.Enabled
        optWayConnectWin.Enabled = lblServer.Enabled
        optWayConnectSQL.Enabled = lblServer.Enabled

        lblUser.Enabled = optConnectPart.Checked And optWayConnectSQL.Checked
        txtUser.Enabled = lblUser.Enabled
        lblPassword.Enabled = lblUser.Enabled
        txtPassword.Enabled = lblUser.Enabled

        ' Focus moves to whichever input the selected connection mode needs.
        If txtServe.Enabled Then txtServe.Focus()

        txtConnectString.Enabled = optConnectStringSet.Checked
        If txtConnectString.Enabled Then txtConnectString.Focus()

    End Sub


    ''' <summary>
    ''' Connect Radio Change
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub optWayConnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWayConnectSQL.CheckedChanged, optWayConnectWin.CheckedChanged
        ' Same user and password rule as in optConnect_CheckedChanged, rerun when the sign-in
        ' choice changes.
        lblUser.Enabled = optConnectPart.Checked And optWayConnectSQL.Checked
        txtUser.Enabled = lblUser.Enabled
        lblPassword.Enabled = lblUser.Enabled
        txtPassword.Enabled = lblUser.Enabled

        If txtUser.Enabled Then txtUser.Focus()

    End Sub


    ''' <summary>
    ''' DataBase Radio Change
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub optDBTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDBTemp.CheckedChanged, optDBCustom.CheckedChanged, optDBState.CheckedChanged
        ' The database name box is active only for the custom storage type and gets focus when
        ' that option is chosen.
        txtDBCustom.Enabled = optDBCustom.Checked
        If txtDBCustom.Enabled Then txtDBCustom.Focus()
    End Sub
End Class
