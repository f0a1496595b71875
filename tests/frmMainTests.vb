' Drives frmMain as the program shows it, with windir at a Windows root made for each test that
' holds the stand-in aspnet_regsql.exe, and reads the stand-in's log.
<TestFixture>
Public Class frmMainTests

    ''' <summary>
    ''' Windows root made for the current test, which is a fresh random folder under the temp path
    ''' so that no two tests share a tool copy or a log.
    ''' </summary>
    Private mRoot As String
    Private mForm As frmMain
    ''' <summary>
    ''' Text of the last message box answered by Answering, read from Mono's private field.
    ''' </summary>
    Private mMessage As String

    <SetUp>
    Public Sub SetUp()
        mRoot = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        AddVersion("v4.0.30319")
        Environment.SetEnvironmentVariable("windir", mRoot)
        ' SystemRoot is cleared so that the form can only find the root through windir. The
        ' fallback test swaps the two variables.
        Environment.SetEnvironmentVariable("SystemRoot", Nothing)
    End Sub

    <TearDown>
    Public Sub TearDown()
        ' mForm stays Nothing if a test stops before Open assigns it.
        If mForm IsNot Nothing Then mForm.Dispose()
        ' Deleting recursively removes the tool copies and their logs along with the root.
        Directory.Delete(mRoot, True)
    End Sub

    Private Sub AddVersion(ByVal version As String)
        Dim vFolder As String = Path.Combine(mRoot, "Microsoft.NET", "Framework", version)
        Directory.CreateDirectory(vFolder)
        ' The stub built next to the tests is copied into Framework\<version>. Because it logs
        ' beside its own executable, each copy writes its own log there.
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "aspnet_regsql.exe"), Path.Combine(vFolder, "aspnet_regsql.exe"))
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches nested containers too. A missing name throws on index 0 and a wrong type throws
        ' in DirectCast, so a renamed control fails the test instead of passing silently.
        Return DirectCast(mForm.Controls.Find(name, True)(0), T)
    End Function

    ' Chooses an option as a user can: only while it is enabled.
    Private Sub Choose(ByVal name As String)
        Dim vOption As RadioButton = Find(Of RadioButton)(name)
        ' The option must be enabled first, so a test cannot reach a state that the form's
        ' enabling rules would block.
        Assert.That(vOption.Enabled, [Is].True, name)
        vOption.Checked = True
    End Sub

    ' Runs the action while a timer answers each message box it shows; returns how many there were
    ' and keeps the last one's text, which Mono's message box holds in msgbox_text.
    Private Function Answering(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As Integer
        Dim vSeen As New List(Of Form)
        ' The timer ticks on the UI thread, so it can run inside the modal loop of a message box
        ' that the action opens.
        Using vTimer As New Timer With {.Interval = 50}
            AddHandler vTimer.Tick,
                Sub()
                    For Each vBox As Form In Application.OpenForms
                        ' The main form, hidden forms and boxes already answered are skipped. A
                        ' box can still be listed on a later tick, and vSeen keeps it from being
                        ' counted twice.
                        If vBox IsNot mForm And vBox.Visible And Not vSeen.Contains(vBox) Then
                            vSeen.Add(vBox)
                            mMessage = vBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(vBox)
                            ' Setting DialogResult on a form shown modally closes it and returns
                            ' this answer to the code that opened it. The loop then stops, so only
                            ' one box is answered per tick.
                            vBox.DialogResult = answer
                            Exit For
                        End If
                    Next
                End Sub
            vTimer.Start()
            action()
        End Using
        ' Messages still queued after the action returns are pumped before the count is read.
        Application.DoEvents()
        Return vSeen.Count
    End Function

    Private Function Open() As Integer
        mForm = New frmMain()
        ' Boxes raised while the form loads are counted, so tests can require that startup shows
        ' none.
        Return Answering(AddressOf mForm.Show)
    End Function

    Private Function Execute(Optional ByVal answer As DialogResult = DialogResult.OK) As Integer
        Return Answering(AddressOf Find(Of Button)("btnAction").PerformClick, answer)
    End Function

    Private Function LogLines() As String()
        ' The log is read only from the v4.0.30319 copy, the version the form selects by default.
        ' A run that never reached the tool leaves no file and yields an empty array.
        Dim vLog As String = Path.Combine(mRoot, "Microsoft.NET", "Framework", "v4.0.30319", "aspnet_regsql.log")
        If Not File.Exists(vLog) Then Return New String() {}
        Return File.ReadAllLines(vLog)
    End Function

    <Test>
    Public Sub StartListsTheVersionsHoldingTheToolAndChoosesTheBuildVersion()
        AddVersion("v2.0.50727")
        ' This folder lacks aspnet_regsql.exe, so it must not be listed. The two remaining
        ' versions are expected in ascending order.
        Directory.CreateDirectory(Path.Combine(mRoot, "Microsoft.NET", "Framework", "v3.5"))
        Assert.That(Open(), [Is].EqualTo(0))
        Dim vVersions As ComboBox = Find(Of ComboBox)("cmbVersion")
        Assert.That(vVersions.Items, [Is].EqualTo(New String() {"v2.0.50727", "v4.0.30319"}))
        Assert.That(vVersions.SelectedItem, [Is].EqualTo("v4.0.30319"))
    End Sub

    <Test>
    Public Sub StartWithoutWindirFallsBackToSystemRoot()
        Environment.SetEnvironmentVariable("windir", Nothing)
        Environment.SetEnvironmentVariable("SystemRoot", mRoot)
        Assert.That(Open(), [Is].EqualTo(0))
        Assert.That(Find(Of ComboBox)("cmbVersion").Items, [Is].EqualTo(New String() {"v4.0.30319"}))
        Assert.That(Find(Of Button)("btnAction").Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub OptionsSwitchTheFieldsTheyGovern()
        Open()
        Choose("optConnectStringSet")
        ' A connection string replaces the server, the authentication way and the credentials, so
        ' all of them must be disabled.
        For Each vName As String In {"txtServe", "optWayConnectWin", "optWayConnectSQL", "txtUser", "txtPassword"}
            Assert.That(Find(Of Control)(vName).Enabled, [Is].False, vName)
        Next
        Assert.That(Find(Of TextBox)("txtConnectString").Enabled, [Is].True)

        Choose("optConnectPart")
        Choose("optWayConnectSQL")
        Assert.That(Find(Of TextBox)("txtUser").Enabled And Find(Of TextBox)("txtPassword").Enabled, [Is].True)
        Assert.That(Find(Of TextBox)("txtConnectString").Enabled, [Is].False)

        Choose("optDBCustom")
        Assert.That(Find(Of TextBox)("txtDBCustom").Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub CloseButtonClosesTheWindow()
        Open()
        Find(Of Button)("btnClose").PerformClick()
        Assert.That(mForm.IsDisposed, [Is].True)
    End Sub

    <Test>
    Public Sub AddWithWindowsAuthenticationOnTempdbPassesTheServerNameWhole()
        Open()
        ' The name contains a backslash, quotes and spaces. The log line matches it exactly only
        ' if the form passes it to the stub as one argument after -S.
        Find(Of TextBox)("txtServe").Text = ".\SQL ""A"" 1"
        Choose("optWayConnectWin")
        Choose("optDBTemp")
        ' A successful run also shows exactly one box, the one reporting the result.
        Assert.That(Execute(), [Is].EqualTo(1))
        Assert.That(LogLines(), [Is].EqualTo({"Session state added to tempdb on server .\SQL ""A"" 1 with Windows authentication."}))
        ' The box text must end with the stub's console output, which Console.WriteLine ends with
        ' a newline.
        Assert.That(mMessage, Does.EndWith(LogLines()(0) & Environment.NewLine))
    End Sub

    <Test>
    Public Sub AddWithSqlServerAuthenticationOnACustomDatabase()
        Open()
        Find(Of TextBox)("txtServe").Text = "db1"
        Choose("optWayConnectSQL")
        Find(Of TextBox)("txtUser").Text = "sa"
        Find(Of TextBox)("txtPassword").Text = "secret"
        Choose("optDBCustom")
        Find(Of TextBox)("txtDBCustom").Text = "My Sessions"
        ' The stub never logs -P, so the password cannot appear in the expected line.
        Assert.That(Execute(), [Is].EqualTo(1))
        Assert.That(LogLines(), [Is].EqualTo({"Session state added to My Sessions on server db1 with SQL Server authentication as user sa."}))
    End Sub

    <Test>
    Public Sub RemoveOnThePersistentDatabase()
        Open()
        Find(Of TextBox)("txtServe").Text = "db1"
        Choose("optWayConnectWin")
        Choose("optDBState")
        Choose("optActionRemove")
        Assert.That(Execute(), [Is].EqualTo(1))
        Assert.That(LogLines(), [Is].EqualTo({"Session state removed from ASPState on server db1 with Windows authentication."}))
    End Sub

    <Test>
    Public Sub AddWithAConnectionStringPassesItWhole()
        Open()
        Choose("optConnectStringSet")
        Find(Of TextBox)("txtConnectString").Text = "Data Source=db1;Integrated Security=True"
        Choose("optDBTemp")
        Assert.That(Execute(), [Is].EqualTo(1))
        ' The stub appends a final ".", so the expected line ends with the connection string
        ' followed by that period.
        Assert.That(LogLines(), [Is].EqualTo({"Session state added to tempdb with connection string Data Source=db1;Integrated Security=True."}))
    End Sub

    ' Each missing input shows one message, runs no tool and, where the code says so, focuses its field.
    Private Sub AssertStops(ByVal focusName As String, Optional ByVal answer As DialogResult = DialogResult.OK)
        ' Exactly one box per stop, answered with the given result.
        Assert.That(Execute(answer), [Is].EqualTo(1), focusName)
        ' An empty log proves the tool never ran.
        Assert.That(LogLines(), [Is].Empty, focusName)
        If focusName IsNot Nothing Then Assert.That(Find(Of Control)(focusName).Focused, [Is].True, focusName)
    End Sub

    <Test>
    Public Sub MissingInputsStopBeforeTheToolRuns()
        Open()
        Choose("optDBTemp")
        ' With no server given, the stop focuses txtServe.
        AssertStops("txtServe")
        Find(Of TextBox)("txtServe").Text = "db1"
        ' With a server but no authentication way chosen, one message is still shown, but no
        ' field's focus is checked.
        AssertStops(Nothing)
        Choose("optWayConnectSQL")
        AssertStops("txtUser")
        Find(Of TextBox)("txtUser").Text = "sa"
        ' The box shown for an empty password is answered No here. With that answer the run stops
        ' and txtPassword gets the focus.
        AssertStops("txtPassword", DialogResult.No)
        Find(Of TextBox)("txtPassword").Text = "secret"
        Choose("optDBCustom")
        AssertStops("txtDBCustom")
        Choose("optConnectStringSet")
        ' Switching to a connection string makes txtConnectString the only input checked, so its
        ' emptiness alone stops the run.
        AssertStops("txtConnectString")
    End Sub

End Class
