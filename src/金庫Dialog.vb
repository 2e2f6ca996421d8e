''' <summary>
''' Builds a three-level tree of character, container and item from each character's container
''' files, with item names looked up in item.txt by ID. The constructor and Button3 fill it for
''' every character behind a progress form, one character at a time. Search colours matching items
''' blue and the rest gray and appends match counts to container and character nodes; Button2 undoes
''' this. Nodes are found by key (the character name, then the container name), so every method
''' repeats the same five container names. A right-click stores the mouse position in m_x and m_y,
''' which the context-menu Opening handler hit-tests to allow the menu only on item labels.
''' </summary>
Public Class 金庫Dialog
    Private m_x As Integer
    Private m_y As Integer
    Sub 金庫表示更新(ByVal userNo As Integer)
        Dim buf() As Byte
        Dim i As Integer
        Dim j As Integer
        Dim itemId As Integer
        Dim itemName As String
        Dim charSet() As Char = {Chr(&H3C), Chr(&H3E)} ' <>
        Dim containerName(4) As String
        Dim fileName(4) As String
        containerName(0) = "モグ金庫"
        fileName(0) = "\bs.dat"
        containerName(1) = "モグロッカー"
        fileName(1) = "\mb.dat"
        containerName(2) = "収納"
        fileName(2) = "\cl.dat"
        containerName(3) = "手持ち"
        fileName(3) = "\is.dat"
        containerName(4) = "モグサッチェル"
        fileName(4) = "\sb.dat"
        ' Evaluates to &H288, so item i's two-byte little-endian ID sits at &H2B8 + 8*i; for
        ' example, item 2 reads bytes &H2C8 (low) and &H2C9 (high, times 256).
        Dim modAdd As Integer = &H2B8 - &H30 ' 各キャラ金庫格納場所 標準 = &H30  取得鯖側 金庫修正 = &H2B8
        ' A character whose name was not read yet, from the files or the database, is shown by its
        ' folder name, as reading names it.
        If userName(userNo) = "" Then
            srcUserName(userNo) = userdir(userNo)
            userName(userNo) = userdir(userNo)
        End If
        TreeView1.BeginUpdate()
        ' The character node's key and text are the same name, which lets search and reset find it
        ' by key and restore its text from Name.
        TreeView1.Nodes.Add(userName(userNo), userName(userNo))
        For j = 0 To 4
            If File.Exists(ffInstDir & "user\" & userdir(userNo) & fileName(j)) Then
                buf = My.Computer.FileSystem.ReadAllBytes(ffInstDir & "user\" & userdir(userNo) & fileName(j))
                ' A container node is made only when its file exists, so the later loops must test
                ' for Nothing.
                TreeView1.Nodes(userName(userNo)).Nodes.Add(containerName(j), containerName(j))
                ' The byte at &H20 is read as a count, and records 0 through count-2 are listed,
                ' which is count-1 items; a count of 0 or 1 lists none.
                For i = 0 To buf(&H20) - 2
                    itemId = buf(&H30 + i * 8 + modAdd) + buf(&H31 + i * 8 + modAdd) * 256
                    ' "error" is the default when item.txt has no entry for the ID. The ID's
                    ' decimal string is also used as the item node's key, which the rename command
                    ' reads back.
                    itemName = GetIni("item", itemId.ToString, "error", ".\item.txt")
                    ' Strips any < or > from both ends of the name read from item.txt.
                    itemName = itemName.Trim(charSet)
                    If itemName = "error" Then
                        itemName = "未定義アイテム ID=" & itemId.ToString
                    End If
                    TreeView1.Nodes(userName(userNo)).Nodes(containerName(j)).Nodes.Add(itemId.ToString, itemName)
                Next i
            End If
        Next j
        TreeView1.EndUpdate()
    End Sub
    Public Sub New()
        InitializeComponent()
        Dim i As Integer
        ' The bar's maximum equals the character count, so value i+1 reaches it on the last
        ' character.
        ProgressForm.ProgressBar1.Maximum = userCount
        ProgressForm.Text = "金庫をファイルから読み出し"
        ProgressForm.Show()
        ProgressForm.Update()

        For i = 0 To userCount - 1
            金庫表示更新(i)
            ProgressForm.ProgressBar1.Value = i + 1
            ProgressForm.Update()
        Next i
        ProgressForm.Dispose()
        Label3.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        検索()
    End Sub
    Private Sub 検索()
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim totalCount() As Integer
        Dim containerCount(,) As Integer
        Dim totaladd As Integer
        Dim containerName(4) As String

        containerName(0) = "モグ金庫"
        containerName(1) = "モグロッカー"
        containerName(2) = "収納"
        containerName(3) = "手持ち"
        containerName(4) = "モグサッチェル"
        ' Sized afresh on each search so every count starts at zero.
        ReDim containerCount(userCount - 1, containerName.Length - 1)
        ReDim totalCount(userCount - 1)
        totaladd = 0
        For l = 0 To userCount - 1
            For k = 0 To 4
                ' A container whose file was missing at load has no node.
                If TreeView1.Nodes(userName(l)).Nodes(containerName(k)) Is Nothing Then Continue For
                j = TreeView1.Nodes(userName(l)).Nodes(containerName(k)).GetNodeCount(False)
                For i = 0 To j - 1
                    ' Like also treats ? and # in the search text as wildcards, a [ is matched as
                    ' itself, and empty text matches every item.
                    If Not TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Nodes(i).Text Like "*" & TextBox1.Text.Replace("[", "[[]") & "*" Then
                        TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Nodes(i).ForeColor = Color.Gray
                    Else
                        TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Nodes(i).ForeColor = Color.Blue
                        containerCount(l, k) += 1
                        totalCount(l) += 1
                        totaladd += 1
                    End If
                Next i
                TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Text = TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Text.Split("　")(0) + "　(" + containerCount(l, k).ToString() + ")"
            Next k
            ' The character total is the sum of its containers' matches from this search only.
            TreeView1.Nodes(userName(l)).Text = TreeView1.Nodes(userName(l)).Text.Split("　")(0) + "　(" + totalCount(l).ToString() + ")"
        Next l
        ' Sums matches across all characters and containers.
        Label3.Text = "全キャラ合計で" & totaladd.ToString & "個あります。"
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim containerName(4) As String
        containerName(0) = "モグ金庫"
        containerName(1) = "モグロッカー"
        containerName(2) = "収納"
        containerName(3) = "手持ち"
        containerName(4) = "モグサッチェル"
        For l = 0 To userCount - 1
            For k = 0 To 4
                If TreeView1.Nodes(userName(l)).Nodes(containerName(k)) Is Nothing Then Continue For
                i = TreeView1.Nodes(userName(l)).Nodes(containerName(k)).GetNodeCount(False)
                For j = 0 To i - 1
                    TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Nodes(j).ForeColor = Color.Black
                Next j
                ' The container node's Name is its key, which was also its first text, so this
                ' removes the appended count.
                TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Text = TreeView1.Nodes(userName(l)).Nodes(containerName(k)).Name
            Next k
            TreeView1.Nodes(userName(l)).Text = TreeView1.Nodes(userName(l)).Name
        Next l
        TextBox1.Text = ""
        Label3.Text = ""
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        ' Cleared first, because adding under existing keys would duplicate the character nodes.
        TreeView1.Nodes.Clear()
        Label3.Text = ""
        ProgressForm.ProgressBar1.Maximum = userCount
        ProgressForm.Text = "金庫をファイルから読み出し"
        ProgressForm.Show()
        ProgressForm.Update()

        For i = 0 To userCount - 1
            金庫表示更新(i)
            ProgressForm.ProgressBar1.Value = i + 1
            ProgressForm.Update()
        Next i
        ProgressForm.Dispose()

    End Sub


    Private Sub TreeView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Posts TVM_SELECTITEM with TVGN_DROPHILITE and a null item, which clears any drop
            ' highlight. The click position is kept because the Opening event carries no
            ' coordinates.
            PostMessage(Me.TreeView1.Handle, &H110B, 8, 0) ' TVM_SELECTITEM, TVGN_DROPHILITE
            m_x = e.X
            m_y = e.Y
        End If
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Dim ht As TreeViewHitTestInfo
        ' Shows the clicked node's path, up to three levels, joined with backslashes.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Not e.Node.Parent Is Nothing Then
                If Not e.Node.Parent.Parent Is Nothing Then
                    Label3.Text = e.Node.Parent.Parent.Text & "\" & e.Node.Parent.Text & "\" & e.Node.Text
                Else
                    Label3.Text = e.Node.Parent.Text & "\" & e.Node.Text
                End If
            Else
                Label3.Text = e.Node.Text
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ht = TreeView1.HitTest(e.X, e.Y)
            ' The right-clicked node is selected only when the click is on its label, so the menu
            ' commands act on the item under the cursor.
            If ht.Location = TreeViewHitTestLocations.Label Then
                TreeView1.SelectedNode = e.Node
                If Not e.Node.Parent Is Nothing Then
                    If Not e.Node.Parent.Parent Is Nothing Then
                        Label3.Text = e.Node.Parent.Parent.Text & "\" & e.Node.Parent.Text & "\" & e.Node.Text
                    Else
                        Label3.Text = e.Node.Parent.Text & "\" & e.Node.Text
                    End If
                Else
                    Label3.Text = e.Node.Text
                End If
            End If
        End If
    End Sub

    Private Sub 編集ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集ToolStripMenuItem.Click
        Dim dialog As New アイテム名変更Dialog
        ' The Opening handler allows the menu only on nodes at least two levels down, so this is
        ' an item node and its Name is the item ID.
        Dim itemId As String = TreeView1.SelectedNode.Name
        Dim itemName As String = TreeView1.SelectedNode.Text
        dialog.アイテムIDLabel.Text = itemId
        dialog.変更前Label.Text = itemName
        dialog.変更後TextBox.Text = itemName
        dialog.ShowDialog()
        If dialog.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Only item.txt changes; the tree keeps the old text until it is reloaded.
            PutIni("item", itemId, dialog.変更後TextBox.Text, ".\item.txt")
            ' The node text is still the old name, so the message shows both the old and the new
            ' name.
            MsgBox("ID:" & TreeView1.SelectedNode.Name & "  " & TreeView1.SelectedNode.Text & "を" & dialog.変更後TextBox.Text & "に変更しました")
        End If
    End Sub

    Private Sub 検索ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 検索ToolStripMenuItem.Click
        ' The item's full name becomes the search pattern, so any ?, # or * in it acts as a
        ' wildcard.
        TextBox1.Text = TreeView1.SelectedNode.Text
        検索()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Hit-tests the position saved in MouseDown, since this event gives no mouse location.
        Dim ht As TreeViewHitTestInfo = TreeView1.HitTest(m_x, m_y)
        ' The menu is cancelled off a label, on a character node and on a container node, leaving
        ' only item labels.
        If Not ht.Location = TreeViewHitTestLocations.Label Then
            e.Cancel = True
        Else
            If Not ht.Node.Parent Is Nothing Then
                If ht.Node.Parent.Parent Is Nothing Then
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub
End Class
