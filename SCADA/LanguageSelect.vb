''' <summary>
''' Offers an English or Chinese choice; each button sets the shared language code and database file
''' name, points the shared Jet OLE DB connection at that file in the startup folder, then shows
''' Main.
''' </summary>
Public Class LanguageSelect

    Private Sub Btn_en_Click(sender As System.Object, e As System.EventArgs) Handles Btn_en.Click
        SoftLanguage = "en"
        databasename = "\CM530en.mdb"
        ' databasename begins with a backslash, so it joins the startup folder into a full file
        ' path.
        connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath() + databasename
        ' The connection string is set before Main.Show, so it already names the chosen database
        ' when Main appears.
        Main.Show()
    End Sub

    Private Sub Btn_zh_Click(sender As System.Object, e As System.EventArgs) Handles Btn_zh.Click
        SoftLanguage = "zh"
        databasename = "\CM530.mdb"
        connection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath() + databasename
        Main.Show()
    End Sub


End Class
