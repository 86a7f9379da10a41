Imports System.Configuration
Imports System.Data.OleDb

Public Class MainForm

    ''' <summary>
    ''' kws.id of each item of ComboBox8 (site groups, stat = 0) and ComboBox9 (keyword groups,
    ''' stat = 1), at the same index, for chgwzs / chgkws.
    ''' </summary>
    Public wzsids As New List(Of Long)
    Public kwsids As New List(Of Long)

    ''' <summary>
    ''' Connects, reads the settings, fills the seed list and the two group lists, and puts every
    ''' combo box on its first item.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetConnected()

        ' A missing key reads as Nothing: 0 for the numbers, and the "= ""1""" tests are False.
        setting_setse = CInt(ConfigurationManager.AppSettings("setse"))
        setting_autosave = ConfigurationManager.AppSettings("autosave")
        setting_autosavenum = CInt(ConfigurationManager.AppSettings("autosavenum"))
        setting_autosavetype = ConfigurationManager.AppSettings("autosavetype")
        setting_autosavepath = ConfigurationManager.AppSettings("autosavepath")
        setting_autoscroll = ConfigurationManager.AppSettings("autoscroll")

        If myConn.State = ConnectionState.Closed Then myConn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = myConn
        Dim myreader As OleDbDataReader

        cmd.CommandText = "select kws from kwlist order by id"
        myreader = cmd.ExecuteReader()
        While myreader.Read()
            ListView3.Items.Add(myreader("kws").ToString)
            ListView3.Items(ListView3.Items.Count - 1).Checked = True
        End While
        myreader.Close()

        cmd.CommandText = "select id, txt from kws where stat = 0"
        myreader = cmd.ExecuteReader()
        While myreader.Read()
            wzsids.Add(CLng(myreader("id")))
            ComboBox8.Items.Add(myreader("txt").ToString)
        End While
        myreader.Close()

        cmd.CommandText = "select id, txt from kws where stat = 1"
        myreader = cmd.ExecuteReader()
        While myreader.Read()
            kwsids.Add(CLng(myreader("id")))
            ComboBox9.Items.Add(myreader("txt").ToString)
        End While
        myreader.Close()
        cmd.Dispose()

        For Each cbo As ComboBox In New ComboBox() {ComboBox1, ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7, _
                ComboBox8, ComboBox9, ComboBox12, ComboBox13, ComboBox14, ComboBox15, ComboBox16, _
                ComboBox21, ComboBox22, ComboBox23, ComboBox24, ComboBox25, _
                ComboBox31, ComboBox32, ComboBox33, ComboBox34, ComboBox35}
            If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
        Next

        txtkw.Text = "1"
    End Sub
End Class
