''' <summary>
''' Drives the window as Share shows it, on the stand-ins: each test gets a fresh folder of
''' computer files in SHARE_COMPUTERS.
''' </summary>
Public Class frmRemoteSharingTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own randomly named folder under the temp path; a file in it named after a
    ''' computer, such as PC1, holds that computer's shares.
    ''' </summary>
    Private ReadOnly Computers As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Form As New frmRemoteSharing()
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Ticks every 100 ms on the UI thread and starts at once, so it also fires while a modal
    ''' message box runs its message loop, which lets PerformClick return.
    ''' </summary>
    Private WithEvents MessageCloser As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub New()
        Directory.CreateDirectory(Computers)
        ' The variable is process-wide and is read at each GetObject call, so it must be set
        ' before any button is clicked.
        Environment.SetEnvironmentVariable("SHARE_COMPUTERS", Computers)
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MessageCloser.Dispose()
        Form.Close()
        ' The recursive delete also removes explorer.log and any computer files that tests wrote.
        Directory.Delete(Computers, True)
    End Sub

    ''' <summary>Message boxes are modal: each one that opens is read into Messages and closed.</summary>
    Private Sub MessageCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MessageCloser.Tick
        ' The array copy is needed because closing a form changes OpenForms while it is being
        ' walked.
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If open IsNot Form Then
                ' Reads the private msgbox_text field of the open form's own type by reflection,
                ' so the assertions see the message text.
                Messages.Add(open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open))
                open.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Joins name, path and description with "|", for example "A|D:\A|Ay", so rows compare as plain
    ''' strings.
    ''' </summary>
    Private Function Rows() As String()
        Return (From item As ListViewItem In Form.ListView1.Items
                Select item.Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text).ToArray()
    End Function

    <Fact>
    Public Sub OpeningLoadsTheIconAndTheDesignerDefaults()
        Assert.NotNull(Form.Icon)
        Assert.Equal({"", "C", "C:\", "Temporary Share IT"}, {Form.ComputerName, Form.ShareName, Form.SharePath, Form.ShareInfo})
    End Sub

    <Fact>
    Public Sub ShowListsTheSharesByName()
        ' B is written before A, so getting A first shows the list is sorted by name and not kept
        ' in file order.
        File.WriteAllLines(Path.Combine(Computers, "PC1"), {"B" & vbTab & "D:\B" & vbTab & "Bee", "A" & vbTab & "D:\A" & vbTab & "Ay"})
        Form.TextBox1.Text = "PC1"
        Form.Button2.PerformClick()
        Assert.Equal({"A|D:\A|Ay", "B|D:\B|Bee"}, Rows())
    End Sub

    <Fact>
    Public Sub CreateAddsTheShareOnceOnly()
        Dim file As String = Path.Combine(Computers, "PC1")
        IO.File.WriteAllText(file, "")
        Form.TextBox1.Text = "PC1"
        Form.TextBox2.Text = "Docs"
        Form.TextBox3.Text = "E:\Docs"
        Form.TextBox4.Text = "Team docs"
        Form.Button1.PerformClick()
        Assert.Equal({"Docs" & vbTab & "E:\Docs" & vbTab & "Team docs"}, IO.File.ReadAllLines(file))
        Assert.Equal({"Docs|E:\Docs|Team docs"}, Rows())

        ' The second click uses the same name, so the single message and the unchanged file show
        ' nothing was added twice.
        Form.Button1.PerformClick()
        Assert.Equal({"Folder aready shared"}, Messages)
        Assert.Equal({"Docs" & vbTab & "E:\Docs" & vbTab & "Team docs"}, IO.File.ReadAllLines(file))

        ' "?" is a refused character, so Create answers 9 and the error becomes the second
        ' message.
        Form.TextBox2.Text = "Docs?"
        Form.Button1.PerformClick()
        Assert.StartsWith("Error occured while trying to create shares on remote pc.", Messages(1))
        Assert.Equal({"Docs" & vbTab & "E:\Docs" & vbTab & "Team docs"}, IO.File.ReadAllLines(file))
    End Sub

    <Fact>
    Public Sub RemoveTakesOutTheSelectedShareOnly()
        Dim file As String = Path.Combine(Computers, "PC1")
        ' The apostrophe makes the query quote the name, and the near name Obrien must survive;
        ' its trailing tab leaves an empty description, shown as "Obrien|D:\ob|".
        IO.File.WriteAllLines(file, {"O'Brien" & vbTab & "C:\Users\ob" & vbTab & "Home", "Obrien" & vbTab & "D:\ob" & vbTab})
        Form.TextBox1.Text = "PC1"
        Form.Button2.PerformClick()
        Form.ListView1.FindItemWithText("O'Brien").Selected = True
        Form.Button3.PerformClick()
        Assert.Equal({"Obrien" & vbTab & "D:\ob" & vbTab}, IO.File.ReadAllLines(file))
        Assert.Equal({"Obrien|D:\ob|"}, Rows())
    End Sub

    <Fact>
    Public Sub AComputerThatIsOffGivesTheErrorAndAnEmptyList()
        File.WriteAllLines(Path.Combine(Computers, "PC1"), {"A" & vbTab & "D:\A" & vbTab & "Ay"})
        Form.TextBox1.Text = "PC1"
        Form.Button2.PerformClick()
        ' PC1 is loaded first so the list has rows; PC2 has no file, so the list must be emptied
        ' on the error.
        Form.TextBox1.Text = "PC2"
        Form.Button2.PerformClick()
        Assert.StartsWith("Error occured while trying to show shares on remote pc.", Assert.Single(Messages))
        Assert.Empty(Form.ListView1.Items)
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheShareInExplorer()
        Dim log As String = Path.Combine(Computers, "explorer.log")
        Environment.SetEnvironmentVariable("EXPLORER_LOG", log)
        File.WriteAllLines(Path.Combine(Computers, "PC1"), {"Team Data" & vbTab & "D:\Team" & vbTab})
        Form.TextBox1.Text = "PC1"
        Form.Button2.PerformClick()
        ' OnDoubleClick is protected, so it is called by reflection; the first call has no
        ' selection and must log nothing.
        Dim doubleClick = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        doubleClick.Invoke(Form.ListView1, {EventArgs.Empty})
        Form.ListView1.Items(0).Selected = True
        doubleClick.Invoke(Form.ListView1, {EventArgs.Empty})
        ' Polls up to 50 times 100 ms, about five seconds, for the log to end with a line feed.
        For wait As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(vbLf) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({"\\PC1\Team Data"}, File.ReadAllLines(log))
    End Sub
End Class
