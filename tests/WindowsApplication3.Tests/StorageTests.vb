''' <summary>
''' Exercises the storage window 金庫Dialog that Button4 opens: a tree of characters, each with five
''' containers whose items come from the .dat files and are named from item.txt, plus search, clear,
''' reload, item renaming and the limit of twenty windows. The constructor writes two characters
''' with item 4097 in every container, gives alice's bs.dat three items and opens the first window
''' into 金庫(0). Dispose releases each stored window that is not Nothing, then the main window.
''' </summary>
Public Class StorageTests
    Implements IDisposable
    Private ReadOnly work As New Workspace()
    Private ReadOnly screen As New MainScr()

    ' Two characters, each with Potion in all five containers; alice's モグ金庫 also holds Ether and
    ' item 300, which item.txt lacks.
    Public Sub New()
        ' The comment line and the [other] section let the rename test show that untouched lines
        ' survive, and item 300 is left out so that it shows as undefined.
        File.WriteAllLines("item.txt", {"; names", "[item]", "4097=<Potion>", "12=Ether", "[other]", "1=x"})
        For Each character As String In {"alice", "bob"}
            work.AddCharacter(character)
            ' AddCharacter has just counted the folder, so alice is name 0 and bob is name 1.
            userName(userCount - 1) = character
            For Each container As String In {"bs.dat", "mb.dat", "cl.dat", "is.dat", "sb.dat"}
                work.WriteContainer(character, container, 4097)
            Next
        Next
        ' Rewrites alice's bs.dat, the file listed as モグ金庫, with three items, one of which
        ' item.txt lacks.
        work.WriteContainer("alice", "bs.dat", 4097, 12, 300)
        screen.Show()
        screen.Button4.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each storage As 金庫Dialog In 金庫.Where(Function(d) d IsNot Nothing)
            storage.Dispose()
        Next
        screen.Dispose()
    End Sub

    Private Shared Function Texts(ByVal nodes As TreeNodeCollection) As IEnumerable(Of String)
        Return nodes.Cast(Of TreeNode)().Select(Function(node) node.Text)
    End Function

    ''' <summary>
    ''' The centre of a node's bounds, used as the click point; it is only on screen once the node
    ''' has been made visible.
    ''' </summary>
    Private Shared Function Centre(ByVal node As TreeNode) As Drawing.Point
        Return New Drawing.Point(node.Bounds.X + node.Bounds.Width \ 2, node.Bounds.Y + node.Bounds.Height \ 2)
    End Function

    Private Shared Sub Click(ByVal node As TreeNode, ByVal button As MouseButtons)
        ' OnNodeMouseClick is protected and is raised by reflection with the node's centre point.
        Workspace.Raise(node.TreeView, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, button, 1, Centre(node).X, Centre(node).Y))
    End Sub

    <Fact>
    Public Sub StorageWindowListsEachCharactersFiveContainers()
        Dim tree As TreeView = 金庫(0).TreeView1
        Assert.True(金庫(0).Visible)
        Assert.Equal({"alice", "bob"}, Texts(tree.Nodes))
        Assert.Equal({"モグ金庫", "モグロッカー", "収納", "手持ち", "モグサッチェル"}, Texts(tree.Nodes("bob").Nodes))
        ' An ID missing from item.txt is shown as a fixed label followed by its number.
        Assert.Equal({"Potion", "Ether", "未定義アイテム ID=300"}, Texts(tree.Nodes("alice").Nodes("モグ金庫").Nodes))
    End Sub

    <Fact>
    Public Sub TheTwentyFirstWindowShowsTheLimitAndAHiddenOneIsReplaced()
        Using dialogs As New Dialogs()
            ' The constructor already opened window 1, so this loop brings the count to 20 without
            ' any message.
            For i As Integer = 2 To 20
                screen.Button4.PerformClick()
            Next
            Assert.Equal(0, dialogs.Messages)
            ' The twenty-first window is refused with one message box.
            screen.Button4.PerformClick()
            Assert.Equal(1, dialogs.Messages)
            Dim hidden As 金庫Dialog = 金庫(3)
            ' Hiding a window frees its slot: the next click puts a new window there and shows no
            ' message.
            hidden.Hide()
            screen.Button4.PerformClick()
            Assert.Equal(1, dialogs.Messages)
            Assert.NotSame(hidden, 金庫(3))
        End Using
        Assert.Equal(20, 金庫.Count(Function(d) d.Visible))
    End Sub

    <Fact>
    Public Sub SearchColoursAndCountsMatchesThenClearAndReload()
        Dim storage As 金庫Dialog = 金庫(0)
        Dim vault As TreeNode = storage.TreeView1.Nodes("alice").Nodes("モグ金庫")
        storage.TextBox1.Text = "Potion"
        ' Clicking twice gives the same colours and counts, so a second search does not add to the
        ' first.
        storage.Button1.PerformClick()
        storage.Button1.PerformClick()
        ' A matching item turns blue and the other items gray.
        Assert.Equal({Drawing.Color.Blue, Drawing.Color.Gray, Drawing.Color.Gray}, vault.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ForeColor))
        ' Counts follow a full-width space: 1 in モグ金庫, 5 for alice across her five containers, and
        ' 10 for both characters together.
        Assert.Equal({"モグ金庫　(1)", "alice　(5)"}, {vault.Text, vault.Parent.Text})
        Assert.Equal("全キャラ合計で10個あります。", storage.Label3.Text)

        ' Button2 clears the search: colours go back to black, counts are removed and the label is
        ' emptied.
        storage.Button2.PerformClick()
        Assert.Equal(Drawing.Color.Black, vault.Nodes(1).ForeColor)
        Assert.Equal({"モグ金庫", "alice", ""}, {vault.Text, vault.Parent.Text, storage.Label3.Text})

        ' A [ in the search text is matched as itself.
        storage.TextBox1.Text = "["
        storage.Button1.PerformClick()
        Assert.Equal("全キャラ合計で0個あります。", storage.Label3.Text)

        work.WriteContainer("bob", "sb.dat", 4097, 12)
        ' Button3 reads the files again, so bob's rewritten container shows its two items.
        storage.Button3.PerformClick()
        Assert.Equal({"Potion", "Ether"}, Texts(storage.TreeView1.Nodes("bob").Nodes("モグサッチェル").Nodes))
    End Sub

    <Fact>
    Public Sub AMissingContainerFileIsLeftOutOfTheListTheSearchAndTheClearing()
        Dim storage As 金庫Dialog = 金庫(0)
        File.Delete(Path.Combine(work.Folder, "user", "bob", "sb.dat"))
        ' After reloading, bob's deleted sb.dat is no longer listed.
        storage.Button3.PerformClick()
        Dim bob As TreeNode = storage.TreeView1.Nodes("bob")
        Assert.Equal({"モグ金庫", "モグロッカー", "収納", "手持ち"}, Texts(bob.Nodes))
        storage.TextBox1.Text = "Potion"
        storage.Button1.PerformClick()
        ' Bob counts 4 over his four remaining containers, making a total of 5 + 4 = 9.
        Assert.Equal({"bob　(4)", "全キャラ合計で9個あります。"}, {bob.Text, storage.Label3.Text})
        storage.Button2.PerformClick()
        ' Clearing restores bob's name although one of his containers is missing.
        Assert.Equal("bob", bob.Text)
    End Sub

    <Fact>
    Public Sub ACharacterWhoseNameWasNotReadIsListedByItsFolder()
        userName(1) = Nothing
        ' This opens a second window, stored at 金庫(1), where bob is listed by his folder name.
        screen.Button4.PerformClick()
        Assert.Equal({"alice", "bob"}, Texts(金庫(1).TreeView1.Nodes))
    End Sub

    <Fact>
    Public Sub ItemMenuRenamesTheItemAndSearchesForIt()
        Dim storage As 金庫Dialog = 金庫(0)
        Dim potion As TreeNode = storage.TreeView1.Nodes("alice").Nodes("モグ金庫").Nodes(0)
        ' Scrolls the node into view so that its bounds give a usable click point.
        potion.EnsureVisible()
        Click(potion, MouseButtons.Left)
        ' A left click shows the node's path, joined by backslashes, in Label3.
        Assert.Equal("alice\モグ金庫\Potion", storage.Label3.Text)
        Click(potion.Parent, MouseButtons.Left)
        Assert.Equal("alice\モグ金庫", storage.Label3.Text)
        ' The right click selects the item that the menu commands below act on.
        Click(potion, MouseButtons.Right)
        Dim rename As Func(Of String, Action(Of Form)) =
            Function(newName) Sub(dialog)
                                  CType(dialog, アイテム名変更Dialog).変更後TextBox.Text = newName
                                  CType(dialog, アイテム名変更Dialog).OK_Button.PerformClick()
                              End Sub
        ' Two renames in turn; only the last one, without angle brackets, is left in item.txt.
        Using New Dialogs(rename("Hi-Potion"), rename("Mega Potion"))
            storage.編集ToolStripMenuItem.PerformClick()
            storage.編集ToolStripMenuItem.PerformClick()
        End Using
        ' The key is replaced in place; every other line stays as it was.
        Assert.Equal({"; names", "[item]", "4097=Mega Potion", "12=Ether", "[other]", "1=x"}, File.ReadAllLines("item.txt"))
        storage.検索ToolStripMenuItem.PerformClick()
        ' The menu search fills TextBox1 with "Potion", the text the tree still shows, and finds
        ' all 10.
        Assert.Equal({"Potion", "全キャラ合計で10個あります。"}, {storage.TextBox1.Text, storage.Label3.Text})
    End Sub

    <Fact>
    Public Sub MenuOpensOnItemsButNotOnCharactersOrContainers()
        Dim storage As 金庫Dialog = 金庫(0)
        Dim character As TreeNode = storage.TreeView1.Nodes("alice")
        character.Nodes(0).Nodes(0).EnsureVisible()
        For Each node As TreeNode In {character, character.Nodes(0), character.Nodes(0).Nodes(0)}
            ' Raised by reflection to select the node under the pointer before the menu is shown.
            Workspace.Raise(storage.TreeView1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, Centre(node).X, Centre(node).Y, 0))
            storage.ContextMenuStrip1.Show(storage.TreeView1, Centre(node))
            ' The menu stays open only on item nodes, which are level 2; it does not open on a
            ' character (level 0) or a container (level 1).
            Assert.Equal(node.Level = 2, storage.ContextMenuStrip1.Visible)
            storage.ContextMenuStrip1.Close()
        Next
    End Sub
End Class
