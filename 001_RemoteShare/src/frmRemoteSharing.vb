''' <summary>
''' Lets a user list, create, remove and open Windows shares on a computer named in a text box,
''' using WMI's Win32_Share class through late-bound COM calls. Four text boxes feed the public
''' fields on load and on every text change, and the button handlers read those fields rather than
''' the boxes. After each create or remove, the button calls ShowShares, so the list view is rebuilt
''' from the remote machine. WMI errors are caught in each method and shown in a message box instead
''' of propagating.
''' </summary>
Public Class frmRemoteSharing
    ''' <summary>
    ''' Mirrors of TextBox1 to TextBox4, kept in step by the Load and TextChanged handlers.
    ''' </summary>
    Public ComputerName, ShareName, SharePath, ShareInfo As String

#Region "Event Handlers"

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Shares are listed only once a computer name has been entered.
        If ComputerName <> "" Then
            ShowShares(ComputerName)
        End If
    End Sub


#End Region

#Region "Methods"

    Public Sub CreateShare(ByVal strShareName As String, ByVal strPath As String, ByVal computername As String, ByVal shareinfo As String)
        Try
            'specify your computer name and root\cimv2
            Dim wmiService = GetObject("winmgmts://" & computername & "/root/cimv2")

            'run a query to get your created Share
            Dim win32_ShareResults = wmiService.InstancesOf("Win32_Share")

            Dim item As Object
            ' Becomes true on a case-insensitive name match, so "Docs" matches an existing "DOCS"
            ' and no new share is attempted.
            Dim CreateShareExists As Boolean = False

            For Each item In win32_ShareResults
                'Check if the Share already exist
                If LCase(item.name) = LCase(strShareName) Then
                    CreateShareExists = True
                    Exit For
                Else
                    'this is required since code would always default to True if we removed this
                    CreateShareExists = False
                End If
            Next
            If CreateShareExists = False Then
                ' Create is called on the class object rather than on an instance, because it
                ' makes a new Win32_Share.
                Dim wmiShare = wmiService.Get("Win32_Share")

                'create your parameters for the create method
                Dim ReturnValue As Integer = wmiShare.Create(strPath, strShareName, 0, 25, shareinfo)
                ' Create receives the path, the name, type 0 (a disk drive share), a limit of 25
                ' concurrent users and the share info as its description. A nonzero result means
                ' WMI refused the share, and the code is shown so the user can look it up.
                If ReturnValue <> 0 Then
                    MsgBox("Error occured while trying to create shares on remote pc." & vbNewLine & "Check if you have the necessary rights and/or that the share name and path are valid." & vbNewLine & "Win32_Share.Create returned " & ReturnValue)
                End If
            Else
                MsgBox("Folder aready shared")
            End If
        Catch ex As Exception
            MsgBox("Error occured while trying to create shares on remote pc." & vbNewLine & "Check if you have the necessary rights and/or that the pc is turned on." & vbNewLine & ex.ToString)
        End Try
    End Sub

    Public Function ShowShares(ByVal ComputerName) As Boolean
        Try
            Dim wmiService
            Dim objItem As ListViewItem
            Dim objResults
            Dim objShare

            ' The list is cleared first, so a failed connection leaves it empty rather than
            ' showing rows from an earlier computer.
            ListView1.Items.Clear()

            'specify your computer name and root\cimv2
            wmiService = GetObject("winmgmts://" + ComputerName + "/root/cimv2")

            'run a query to get your created Share
            objResults = wmiService.InstancesOf("Win32_Share")

            ' Each share becomes one row, with the name as the item text and then the path and
            ' description as subitems, in that order.
            For Each objShare In objResults

                'create your listviewitem from the value returned
                objItem = New ListViewItem
                With objItem
                    .Text = objShare.name
                    .SubItems.Add(objShare.path)
                    .SubItems.Add(objShare.description)
                End With

                ListView1.Items.Add(objItem)
            Next
        Catch ex As Exception
            MsgBox("Error occured while trying to show shares on remote pc." & vbNewLine & "Check if you have the necessary rights and/or that the pc is turned on." & vbNewLine & ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Remove shares
    ''' </summary>
    Public Function RemoveShare(ByVal shareName As String, ByVal computername As String) As Boolean

        Try
            'Set up our WMI query to return an object of Win32_Share
            Dim wmiService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & computername & "\root\cimv2")
            ' Backslashes and single quotes in the name are escaped for the WQL string literal.
            ' Every instance the query returns is deleted.
            Dim objResults = wmiService.ExecQuery("SELECT * FROM Win32_Share WHERE Name = '" & Replace(Replace(shareName, "\", "\\"), "'", "\'") & "'")
            Dim objShare

            'Loop through our collection of shares
            For Each objShare In objResults
                'Remove share from remote Machine
                objShare.Delete()
            Next
        Catch ex As Exception
            MsgBox("Error occured while trying to remove shares on remote pc." & vbNewLine & "Check if you have the necessary rights and/or that the pc is turned on." & vbNewLine & ex.ToString)
        End Try
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' CreateShare is skipped unless the computer, name and path are all filled, but the list
        ' is refreshed either way.
        If ComputerName <> "" And ShareName <> "" And SharePath <> "" Then
            CreateShare(ShareName, SharePath, ComputerName, ShareInfo)
        End If
        ShowShares(ComputerName)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ComputerName = TextBox1.Text
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ShareName = TextBox2.Text
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        SharePath = TextBox3.Text
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        ShareInfo = TextBox4.Text
    End Sub

    Private Sub frmRemoteSharing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies any text already in the boxes, so the fields match them before anything is typed.
        ComputerName = TextBox1.Text
        ShareName = TextBox2.Text
        SharePath = TextBox3.Text
        ShareInfo = TextBox4.Text
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The first selected row's text is the share name, which RemoveShare matches against
        ' Win32_Share.Name.
        If ListView1.SelectedItems.Count > 0 AndAlso ListView1.SelectedItems.Item(0).Text <> "" Then
            RemoveShare(ListView1.SelectedItems.Item(0).Text, ComputerName)
        End If
        ShowShares(ComputerName)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            ' Builds a UNC path. For example, computer PC1 and share Docs give "\\PC1\Docs",
            ' quoted so names with spaces stay one argument to Explorer.
            Shell("explorer.exe ""\\" & ComputerName & "\" & ListView1.SelectedItems.Item(0).Text & """", AppWinStyle.NormalFocus)
        End If
    End Sub

#End Region

End Class
