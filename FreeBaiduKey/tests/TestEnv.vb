''' <summary>
''' Shared set-up of the FreeBaiduKey tests: a fresh main window, shown through its default instance
''' as the program shows it, over an empty database file made by the program's own schema. The
''' engines stand-in must be running as the http_proxy, and an X display must be there.
''' </summary>
Module TestEnv
    Public ReadOnly DbFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "FreeBaiduKey.Tests.mdb")
    Private ReadOnly Program As Reflection.Assembly = GetType(FreeBaiduKey.MainForm).Assembly

    ''' <summary>
    ''' Drops the window and the database of the test before, points myConn at an empty database
    ''' (GetConnected keeps an existing myConn), seeds it with the given kwlist rows and shows a new
    ''' MainForm, so that its Load runs.
    ''' </summary>
    Public Function StartProgram(ParamArray seeds() As String) As FreeBaiduKey.MainForm
        FreeBaiduKey.isdoing = False
        ' Mono's finalizers of forms left open crash at exit, so the forms are disposed first.
        RemoveHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CloseForms
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CloseForms
        If FreeBaiduKey.myConn IsNot Nothing Then FreeBaiduKey.myConn.Close()
        FreeBaiduKey.My.MyProject.Forms.MainForm = Nothing
        IO.File.Delete(DbFile)
        FreeBaiduKey.myConn = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbConnection"), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbFile)
        For Each seed In seeds
            Sql("insert into kwlist (kws,setting) values (?,1)", seed)
        Next
        Dim f = FreeBaiduKey.My.MyProject.Forms.MainForm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Sub CloseForms(ByVal sender As Object, ByVal e As EventArgs)
        FreeBaiduKey.My.MyProject.Forms.MainForm = Nothing
        FreeBaiduKey.My.MyProject.Forms.KwsList = Nothing
        FreeBaiduKey.My.MyProject.Forms.Help = Nothing
    End Sub

    ''' <summary>
    ''' Runs one statement through the program's database classes, values bound by position; a
    ''' select gives its first column of the first row (Nothing when there is none).
    ''' </summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        If FreeBaiduKey.myConn.State = ConnectionState.Closed Then FreeBaiduKey.myConn.Open()
        Dim cmd As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbCommand"), text, FreeBaiduKey.myConn)
        For Each v In values
            cmd.Parameters.AddWithValue("@p", v)
        Next
        If Not text.StartsWith("select") Then Return cmd.ExecuteNonQuery()
        Dim reader As Object = cmd.ExecuteReader()
        Sql = If(reader.Read(), reader(0), Nothing)
        reader.Close()
    End Function

    ''' <summary>
    ''' Runs action while a timer closes each modal box it opens (MsgBox), or, given text, answers
    ''' an InputBox with it (OK); gives the number closed.
    ''' </summary>
    Public Function Answering(ByVal action As Action, Optional ByVal text As String = Nothing) As Integer
        Dim closed As Integer = 0
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToArray()
                                   Dim box = f.Controls.OfType(Of TextBox).SingleOrDefault
                                   If text IsNot Nothing And box IsNot Nothing Then box.Text = text : f.AcceptButton.PerformClick() Else f.Close() : closed += 1
                               Next
                           End Sub
        t.Start()
        action()
        t.Dispose()
        Return closed
    End Function

    ''' <summary>The texts of a list's rows, each with its cells joined by "|".</summary>
    Public Function Rows(ByVal lstview As ListView) As String()
        Return lstview.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))).ToArray()
    End Function
End Module
