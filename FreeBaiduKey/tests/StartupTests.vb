''' <summary>
''' Starts the program over two kwlist seeds, then checks the open connection, the seven tabs, the
''' seeds listed in ListView3 with the second checked, and txtkw.
''' </summary>
Public Class StartupTests
    <Fact>
    Public Sub MainFormConnectsAndShowsTheSeedsOfKwlist()
        Dim f = StartProgram("绿茶", "红茶")
        Assert.Equal(ConnectionState.Open, FreeBaiduKey.myConn.State)
        Assert.Equal(7, f.Controls.OfType(Of TabControl).Single.TabPages.Count)
        ' The seeds appear in the order StartProgram inserted them.
        Assert.Equal({"绿茶", "红茶"}, Rows(f.ListView3))
        Assert.True(f.ListView3.Items(1).Checked)
        Assert.Equal("1", f.txtkw.Text)
    End Sub
End Class
