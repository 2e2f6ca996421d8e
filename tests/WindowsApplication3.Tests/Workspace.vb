' Forms made by two test classes at once crashed Mono's test host now and then.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A folder of the test's own, made the current folder as the program expects: a fresh copy of
''' mcr.mdb, and the game's install folder with its user folder. The program's shared state is
''' cleared, as after a new start.
''' </summary>
Friend Class Workspace
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Folder, "user"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mcr.mdb"), Path.Combine(Folder, "mcr.mdb"))
        Environment.CurrentDirectory = Folder
        ffInstDir = Folder & Path.DirectorySeparatorChar
        ClearState()
    End Sub

    Public Shared Sub ClearState()
        userCount = 0
        For Each names As Array In New Array() {userdir, userName, srcUserName, bookName, srcBookName, mcrPltName, srcMcrPltName, mcrNameCtr, srcMcrNameCtr, mcrNameAlt, srcMcrNameAlt, 金庫}
            Array.Clear(names, 0, names.Length)
        Next
    End Sub

    ''' <summary>Makes a character folder and counts it, as the start-up does.</summary>
    Public Function AddCharacter(ByVal name As String) As String
        Directory.CreateDirectory(Path.Combine(Folder, "user", name))
        userdir(userCount) = name
        userCount += 1
        Return Path.Combine(Folder, "user", name)
    End Function

    ''' <summary>mcr.ttl: 20 titles of 16 bytes from offset 24.</summary>
    Public Sub WriteTitles(ByVal character As String, ByVal ParamArray titles() As String)
        Dim data(24 + 20 * 16 - 1) As Byte
        For j As Integer = 0 To titles.Length - 1
            Text.Encoding.ASCII.GetBytes(titles(j)).CopyTo(data, 24 + j * 16)
        Next
        File.WriteAllBytes(Path.Combine(Folder, "user", character, "mcr.ttl"), data)
    End Sub

    ''' <summary>A palette file: 10 CTRL then 10 ALT entries of 380 bytes, each name at offset 28.</summary>
    Public Sub WritePalette(ByVal character As String, ByVal fileName As String, ByVal ctrl()() As Byte, ByVal alt()() As Byte)
        Dim data(7600 - 1) As Byte
        For c As Integer = 0 To ctrl.Length - 1
            ctrl(c).CopyTo(data, 28 + c * 380)
        Next
        For c As Integer = 0 To alt.Length - 1
            alt(c).CopyTo(data, 3800 + 28 + c * 380)
        Next
        File.WriteAllBytes(Path.Combine(Folder, "user", character, fileName), data)
    End Sub

    ''' <summary>A storage file: count + 1 at &amp;H20, 8-byte records from &amp;H2B8 with a 16-bit ID.</summary>
    Public Sub WriteContainer(ByVal character As String, ByVal fileName As String, ByVal ParamArray ids() As Integer)
        Dim data(&H2B8 + ids.Length * 8 + 7) As Byte
        data(&H20) = CByte(ids.Length + 1)
        For i As Integer = 0 To ids.Length - 1
            BitConverter.GetBytes(CUShort(ids(i))).CopyTo(data, &H2B8 + i * 8)
        Next
        File.WriteAllBytes(Path.Combine(Folder, "user", character, fileName), data)
    End Sub

    ''' <summary>A 60-byte name field: strings as ASCII, numbers as single bytes.</summary>
    Public Shared Function Field(ByVal ParamArray parts() As Object) As Byte()
        Dim data As New List(Of Byte)
        For Each part As Object In parts
            If TypeOf part Is String Then data.AddRange(Text.Encoding.ASCII.GetBytes(CStr(part))) Else data.Add(CByte(part))
        Next
        Return data.ToArray()
    End Function

    ''' <summary>Raises a control's protected event method, as a click of the mouse does.</summary>
    Public Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    Public Shared Function CallPrivate(ByVal target As Object, ByVal method As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function
End Class

''' <summary>
''' Answers the modal windows that a test's clicks open, from a timer, since they block the test's
''' thread until closed. Each of the program's dialogs takes the next answer in turn; message boxes,
''' and dialogs with no answer left, are closed. Shown lists them all.
''' </summary>
Friend Class Dialogs
    Implements IDisposable
    Private ReadOnly answers As Queue(Of Action(Of Form))
    Private WithEvents timer As New Timer With {.Interval = 50, .Enabled = True}
    Public ReadOnly Shown As New List(Of Form)

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        Me.answers = New Queue(Of Action(Of Form))(answers)
    End Sub

    ' A default form instance comes back for each ShowDialog, so a window counts as answered only
    ' while it stays open.
    Private ReadOnly answered As New List(Of Form)

    Private Sub Answer() Handles timer.Tick
        answered.RemoveAll(Function(f) Not f.Visible)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal And Not answered.Contains(f))
        If dialog Is Nothing Then Return
        answered.Add(dialog)
        Shown.Add(dialog)
        If IsProgramDialog(dialog) And answers.Count > 0 Then answers.Dequeue()(dialog) Else dialog.Close()
    End Sub

    Private Shared Function IsProgramDialog(ByVal dialog As Form) As Boolean
        Return dialog.GetType().Assembly Is GetType(MainScr).Assembly
    End Function

    Public ReadOnly Property Messages As Integer
        Get
            Return Shown.Where(Function(f) Not IsProgramDialog(f)).Count()
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
