<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program creates it and a user works it: files beside the exe (the loc
''' files, Script and Backup), the stand-in databases made by stubs/makedb.sh under a new folder,
''' and the form's message boxes and folder dialog answered from the test.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected ReadOnly Form As New Patch4.Form1
    Protected Const Confirm As String = "Apakah  EDINumber yang anda isi sudah sesuai dengan yang ada di MODUL ?"

    Protected Sub New()
        Clean()
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Script"))
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Backup"))
        Process.Start("bash", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubs", "makedb.sh") & " " & Root).WaitForExit()
    End Sub

    ''' <summary>Writes a file beside the exe: a loc file, or a script as "Script/NAME.PRT".</summary>
    Protected Sub Put(ByVal name As String, ByVal ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Application.StartupPath, name), lines)
    End Sub

    Protected Function Box(ByVal name As String) As Control
        Return Form.Controls(name)
    End Function

    ''' <summary>Shows the form, so that it loads, and fills in the EDI number and the folder.</summary>
    Protected Sub Fill(ByVal application As String, ByVal folder As String)
        Form.Show()
        Box("ComboBox1").Text = application
        Box("txtedinumber").Text = "CUS000000001"
        Box("textX2Extreme").Text = Path.Combine(Root, folder)
    End Sub

    ''' <summary>Clicks Patch; returns the messages shown, with the confirmation answered.</summary>
    Protected Function Patch(Optional ByVal confirm As String = "Yes") As List(Of String)
        Return Click("CmdPatch", confirm)
    End Function

    ''' <summary>
    ''' Clicks the button while a timer answers each message box (with the button named confirm
    ''' where it has one, else its only button) and picks folder in a folder dialog, walking to it
    ''' from My Computer. Returns the texts of the message boxes.
    ''' </summary>
    Protected Function Click(ByVal button As String, Optional ByVal confirm As String = "Yes", Optional ByVal folder As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                    Dim buttons = dialog.Controls.OfType(Of Button)()
                    Dim tree = dialog.Controls.OfType(Of TreeView)().FirstOrDefault()
                    If tree Is Nothing Then
                        shown.Add(CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
                        Dim answer = If(buttons.FirstOrDefault(Function(b) b.Text = confirm), buttons.First())
                        answer.PerformClick()
                    Else
                        tree.SelectedNode = Walk(tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "My Computer"), folder)
                        buttons.First(Function(b) b.Text = "OK").PerformClick()
                    End If
                Next
            End Sub
        timer.Start()
        DirectCast(Box(button), Button).PerformClick()
        timer.Stop()
        Return shown
    End Function

    ''' <summary>Opens the drives under My Computer and follows the folder's names down.</summary>
    Private Function Walk(ByVal computer As TreeNode, ByVal folder As String) As TreeNode
        computer.Expand()
        For Each drive As TreeNode In computer.Nodes
            Dim node = drive
            For Each name In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                node.Expand()
                node = node.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = name)
                If node Is Nothing Then Exit For
            Next
            If node IsNot Nothing Then Return node
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs SQL on a stand-in database under Root, e.g. "X2/XData.ext": the first value it
    ''' returns (a count), or 0 where it returns none.
    ''' </summary>
    Protected Function Query(ByVal database As String, ByVal sql As String) As Long
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Root, database))
            conn.Open()
            Return CLng(New Mono.Data.Sqlite.SqliteCommand(sql, conn).ExecuteScalar())
        End Using
    End Function

    Private Sub Clean()
        For Each name In {"locdbpib", "locdbpeb", "locdbmanifest", "locdbbc23", "Script", "Backup"}
            Dim target = Path.Combine(Application.StartupPath, name)
            If File.Exists(target) Then File.Delete(target)
            If Directory.Exists(target) Then Directory.Delete(target, True)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Clean()
        Directory.Delete(Root, True)
    End Sub
End Class
