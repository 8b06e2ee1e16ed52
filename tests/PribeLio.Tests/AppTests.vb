''' <summary>
''' Drives the main window's app buttons and its query page, then checks the database with Query and
''' the shown message texts through Messages. Each test runs its steps inside Ui.Run, which hands in
''' the main window, and handlers for the forms a click will bring up are registered with Answer
''' before that click. Apps come from StoreApp and related rows from raw inserts through
''' AppRuntime.ExecuteCommand, so each test seeds only what it checks.
''' </summary>
Public Class AppTests
    ''' <summary>
    ''' Ordered by name so row positions do not depend on insert order.
    ''' </summary>
    Private Shared Function Apps() As DataTable
        Return Query("select * from Script_List order by ScriptName")
    End Function

    <Fact>
    Public Sub NewAppIsStoredAndListedButNotWithoutAName()
        Ui.Run(Sub(main)
                   main.Show()
                   Answer(Sub(f)
                              Dim form As Form_Script_New = f
                              form.TextBox_ScriptName.Text = "新应用"
                              form.TextBox_FreeTime.Text = "30"
                              form.CheckBox_FreeTrial.Checked = True
                              form.Button_OK.PerformClick()
                          End Sub)
                   main.Button_Script_New.PerformClick()
                   ' Single fails unless exactly one app was stored.
                   Dim row As DataRow = Apps().Rows.Cast(Of DataRow).Single()
                   Assert.Equal("新应用", row("ScriptName"))
                   Assert.True(CBool(row("FreeTrial")))
                   ' The typed "30" comes back as a Long number, not as text.
                   Assert.Equal(30L, row("FreeTime"))
                   ' 36 upper-case hex digits and dashes, the shape of a GUID written in upper
                   ' case.
                   Assert.Matches("^[0-9A-F-]{36}$", CStr(row("ScriptKey")))
                   ' The new app is also left selected in the list.
                   Assert.Equal(row("ScriptKey"), main.ListBox_Script.SelectedValue)

                   Answer(Sub(f)
                              Dim form As Form_Script_New = f
                              form.TextBox_ScriptName.Text = ""
                              form.Button_OK.PerformClick()
                          End Sub, Press(DialogResult.OK), Sub(f) f.DialogResult = DialogResult.Cancel)
                   main.Button_Script_New.PerformClick()
                   Assert.Equal({"信息获取失败"}, Messages)
                   ' The blank name stored nothing.
                   Assert.Equal(1, Apps().Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditChangesOnlyTheSelectedApp()
        Ui.Run(Sub(main)
                   Dim first As String = StoreApp("甲")
                   Dim second As String = StoreApp("乙")
                   main.Show()
                   main.ListBox_Script.SelectedValue = second
                   Answer(Sub(f)
                              Dim form As Form_Script_Edit = f
                              ' The edit form opens on the selected app's key, not the first
                              ' app's.
                              Assert.Equal(second, form.TextBox_ScriptKey.Text)
                              form.TextBox_ScriptName.Text = "丙"
                              form.TextBox_FreeTime.Text = "5"
                              form.Button_OK.PerformClick()
                          End Sub)
                   main.Button_Script_Edit.PerformClick()
                   Dim rows = Apps().Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("ScriptKey")))
                   Assert.Equal("甲", rows(first)("ScriptName"))
                   ' The other app keeps its name and its FreeTime of 0.
                   Assert.Equal(0L, rows(first)("FreeTime"))
                   Assert.Equal("丙", rows(second)("ScriptName"))
                   Assert.Equal(5L, rows(second)("FreeTime"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheAppEverywhereOnlyWhenConfirmed()
        Ui.Run(Sub(main)
                   Dim key As String = StoreApp("甲")
                   Dim other As String = StoreApp("乙")
                   For Each app As String In {key, other}
                       AppRuntime.ExecuteCommand(String.Format("insert into Script_Info (ScriptKey, Version) values ('{0}', 1)", app))
                       AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (ScriptKey, UserCode) values ('{0}', 'D')", app))
                       ' Each app gets one row in each related table, and KeyId reuses the app key
                       ' only to be unique.
                       AppRuntime.ExecuteCommand(String.Format("insert into Key_List (KeyId, ScriptKey) values ('{0}', '{0}')", app))
                   Next
                   main.Show()
                   main.ListBox_Script.SelectedValue = key
                   ' Answering No must leave both apps.
                   Answer(Press(DialogResult.No))
                   main.Button_Script_Del.PerformClick()
                   Assert.Equal(2, Apps().Rows.Count)
                   main.ListBox_Script.SelectedValue = key
                   Answer(Press(DialogResult.Yes))
                   main.Button_Script_Del.PerformClick()
                   For Each table As String In {"Script_List", "Script_Info", "Auth_List", "Key_List"}
                       ' Each of the four tables keeps only the other app's rows.
                       Assert.Equal({other}, Query("select ScriptKey from " & table).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                   Next
                   ' The list is refreshed without the deleted app.
                   Assert.Equal({"乙"}, main.ListBox_Script.Items.Cast(Of DataRowView).Select(Function(r) r("ScriptName")))
               End Sub)
    End Sub

    <Fact>
    Public Sub QueryPageListsAndFiltersEachTable()
        Ui.Run(Sub(main)
                   Dim key As String = StoreApp("甲")
                   StoreApp("乙")
                   main.Show()
                   Pump(300)
                   ' Cleared after the window has shown and pumped, so only the two rows inserted
                   ' below count.
                   AppRuntime.ExecuteCommand("delete from Auth_Logs")
                   ' Each table gets one row for the app and one under key 'X', so a blank search
                   ' finds 2 and a filtered one finds 1.
                   AppRuntime.ExecuteCommand(String.Format("insert into Key_List (KeyId, ScriptKey) values ('ABC', '{0}'), ('DEF', 'X')", key))
                   AppRuntime.ExecuteCommand(String.Format("insert into Auth_List (ScriptName, ScriptKey, UserCode) values ('甲', '{0}', 'D1'), ('乙', 'X', 'D2')", key))
                   AppRuntime.ExecuteCommand(String.Format("insert into Auth_Logs (ScriptName, ScriptKey, KeyId) values ('甲', '{0}', 'ABC'), ('乙', 'X', 'DEF')", key))
                   ' Each triple is a table index, a column name and a search text; the lower-case
                   ' "abc" is expected to find KeyId "ABC".
                   For Each search In {({0, "应用名", "甲"}), ({1, "卡密", "abc"}), ({2, "恒定码", "D1"}), ({3, "卡密", "ABC"})}
                       main.ComboBox_Select_Tables.SelectedIndex = search(0)
                       main.TextBox_Select.Text = ""
                       main.Button_Select.PerformClick()
                       Assert.Equal("记录条数：2", main.Label_Select_DisplayLog.Text)
                       main.ComboBox_Select_Col.Text = search(1)
                       main.TextBox_Select.Text = search(2)
                       main.Button_Select.PerformClick()
                       Assert.Equal("记录条数：1", main.Label_Select_DisplayLog.Text)
                       ' The single match must be the app's row, not the 'X' one.
                       Assert.Equal(key, main.DataGridView_Select.Rows(0).Cells("ScriptKey").Value)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveStoresGridEditsOnRowsWithDates()
        Ui.Run(Sub(main)
                   ' The connection layer rewrites Now() to a Julian day number, so the row holds
                   ' a real date.
                   AppRuntime.ExecuteCommand("insert into Auth_List (ScriptName, ScriptKey, UserCode, ExpiredTime) values ('甲', 'K', 'D1', Now())")
                   main.Show()
                   main.ComboBox_Select_Tables.SelectedIndex = 2
                   main.Button_Select.PerformClick()
                   main.DataGridView_Select.Rows(0).Cells("UserCode").Value = "D9"
                   main.DataGridView_Select.Rows(0).Cells("ExpiredTime").Value = New Date(2030, 1, 2)
                   ' One OK for the result message box.
                   Answer(Press(DialogResult.OK))
                   main.Button_Save.PerformClick()
                   Dim row As DataRow = Query("select * from Auth_List").Rows(0)
                   Assert.Equal("D9", row("UserCode"))
                   ' The edited date reads back unchanged after storage.
                   Assert.Equal(New Date(2030, 1, 2), row("ExpiredTime"))
                   Assert.Equal({"Table sucessfully updated."}, Messages)
               End Sub)
    End Sub
End Class
