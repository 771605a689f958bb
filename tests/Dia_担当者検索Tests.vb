''' <summary>
''' One test a job of Dia_担当者検索, run as a caller runs it: properties set, ShowDialog, then real key
''' presses and clicks from xdotool on its window under Xvfb. The rows go to PostgreSQL through the SQL
''' Server stand-in named by PELNOTRA_CONNECTION (tests/run starts both).
''' </summary>
Public Class Dia_担当者検索Tests

    Private Shared ReadOnly ConnectionString As String = Environment.GetEnvironmentVariable("PELNOTRA_CONNECTION")

    ' Company 91: codes out of order, an item of 見出区分 1, a deleted item, an item of another ITEM区分,
    ' 有効FLG 1, NULL and 2, a deleted staff member. Company 92 must not show; company 93 has no staff.
    Private Const StaffRows As String =
        "DELETE FROM M_09_担当者 WHERE 会社CD IN (91, 92); DELETE FROM M_02_ITEM WHERE ITEMCD IN (91, 92, 93);" &
        "INSERT INTO M_02_ITEM VALUES ('CRM_TANTO', 91, '営業', 0, NULL), ('CRM_TANTO', 92, '見出', 1, 0)," &
        " ('CRM_TANTO', 93, '削除', 0, 1), ('OTHER', 92, '他', 0, 0);" &
        "INSERT INTO M_09_担当者 VALUES (91, 3, '三郎', 'c', 91, 0, NULL), (91, 1, '一郎', 'a', 92, 0, 0)," &
        " (91, 2, '二郎', 'b', 93, 1, 0), (91, 4, '四郎', 'd', 91, NULL, 0), (91, 5, '五郎', 'e', 91, 2, 0)," &
        " (91, 6, '六郎', 'f', 91, 0, 1), (92, 7, '七郎', 'g', 91, 0, 0);"

    Shared Sub New()
        Using conn As New SqlClient.SqlConnection(ConnectionString), cmd As New SqlClient.SqlCommand(StaffRows, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Shows the dialog; once it is shown, input gives the xdotool commands to run on it.</summary>
    Private Shared Function Show(ByVal 会社CD As Integer, ByVal 有効区分 As Integer?, ByVal input As Func(Of Dia_担当者検索, String)) As Dia_担当者検索
        Dim dlg As New Dia_担当者検索
        dlg.ConnectionString = ConnectionString
        dlg.会社CD = 会社CD
        dlg.AppTitle = "テスト"
        If 有効区分.HasValue Then dlg.有効区分 = 有効区分.Value
        ' Keys go to the window under the pointer, as no window manager runs under Xvfb.
        AddHandler dlg.Shown, Sub() Diagnostics.Process.Start("xdotool", "sleep 1 " & Over(dlg, dlg.ClientRectangle) & " " & input(dlg))
        ' Should the input not close the dialog, the test fails instead of waiting for ever.
        Dim late As Boolean = False
        Dim guard As New Timer With {.Interval = 20000}
        AddHandler guard.Tick, Sub()
                                   late = True
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       f.Close()
                                   Next
                               End Sub
        guard.Start()
        dlg.ShowDialog()
        guard.Dispose()
        Assert.False(late, "the input did not close the dialog")
        Return dlg
    End Function

    Private Shared Function Find(ByVal dlg As Dia_担当者検索, ByVal name As String) As Control
        Return dlg.Controls.Find(name, True)(0)
    End Function

    ''' <summary>The xdotool command that moves the pointer to the middle of a rectangle of the control.</summary>
    Private Shared Function Over(ByVal control As Control, ByVal area As Rectangle) As String
        Dim p As Point = control.PointToScreen(New Point(area.X + area.Width \ 2, area.Y + area.Height \ 2))
        Return String.Format("mousemove {0} {1}", p.X, p.Y)
    End Function

    Private Shared Function Click(ByVal control As Control, ByVal area As Rectangle, Optional ByVal clicks As Integer = 1) As String
        Return Over(control, area) & " click --repeat " & clicks & " --delay 150 1"
    End Function

    Private Shared Function Rows(ByVal dlg As Dia_担当者検索) As String()
        Return CType(Find(dlg, "dgv_一覧"), DataGridView).Rows.Cast(Of DataGridViewRow) _
            .Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
    End Function

    <Fact>
    Public Sub List_shows_the_companys_active_staff_in_code_order()
        Dim shown As String() = Nothing, count As String = Nothing, message As String = Nothing, selected As Integer() = Nothing
        Show(91, Nothing, Function(dlg)
                              shown = Rows(dlg)
                              count = Find(dlg, "lbl_登録件数").Text
                              message = Find(dlg, "lbl_Message").Text
                              selected = CType(Find(dlg, "dgv_一覧"), DataGridView).SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).ToArray()
                              Return "key Escape"
                          End Function)

        Assert.Equal({"1|一郎|a||◎", "3|三郎|c|営業|◎"}, shown)
        Assert.Equal("登録件数　  2　件", count)
        Assert.Equal("担当者を選択して、【選択(F1)】ボタンをクリックしてください", message)
        Assert.Equal({0}, selected)
    End Sub

    <Fact>
    Public Sub List_all_shows_inactive_staff_too()
        Dim shown As String() = Nothing
        Show(91, 0, Function(dlg)
                        shown = Rows(dlg)
                        Return "key Escape"
                    End Function)

        Assert.Equal({"1|一郎|a||◎", "2|二郎|b||×", "3|三郎|c|営業|◎", "4|四郎|d|営業|◎", "5|五郎|e|営業|"}, shown)
    End Sub

    <Theory>
    <InlineData("button")>
    <InlineData("F1")>
    <InlineData("Return")>
    <InlineData("double-click")>
    Public Sub Choose_hands_back_the_current_row_and_closes(ByVal way As String)
        Dim dlg As Dia_担当者検索 = Show(91, Nothing, Function(d)
                                                       Dim grid As DataGridView = CType(Find(d, "dgv_一覧"), DataGridView)
                                                       Select Case way
                                                           Case "button" : Return "key Down " & Click(Find(d, "btn_選択"), Find(d, "btn_選択").ClientRectangle)
                                                           Case "double-click" : Return Click(grid, grid.GetCellDisplayRectangle(1, 1, False), 2)
                                                           Case Else : Return "key Down key " & way
                                                       End Select
                                                   End Function)

        Assert.False(dlg.Visible)
        Assert.True(dlg.確定)
        Assert.Equal(3L, dlg.担当者CD)
        Assert.Equal("三郎", dlg.担当者名)
    End Sub

    <Fact>
    Public Sub Choose_on_an_empty_list_warns_and_stays_open()
        Dim title As String = Nothing, text As String = Nothing, openAfter As Boolean? = Nothing
        Dim watch As New Timer With {.Interval = 100}
        Dim dlg As Dia_担当者検索 = Show(93, Nothing, Function(d)
                                                       AddHandler watch.Tick, Sub()
                                                                                  Dim box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot d)
                                                                                  If box IsNot Nothing Then
                                                                                      title = box.Text
                                                                                      text = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                                                                  ElseIf title IsNot Nothing AndAlso Not openAfter.HasValue Then
                                                                                      openAfter = d.Visible
                                                                                  End If
                                                                              End Sub
                                                       watch.Start()
                                                       ' Under Xvfb, with no window manager, the keyboard does not come back to the dialog after
                                                       ' the message box; a click on 閉じる closes it.
                                                       Return "key F1 sleep 1 key Return sleep 1 " & Click(Find(d, "btn_閉じる"), Find(d, "btn_閉じる").ClientRectangle)
                                                   End Function)
        watch.Dispose()

        Assert.Equal("確認 - テスト", title)
        Assert.Equal("有効な行が選択されていません。", text)
        Assert.True(openAfter)
        Assert.False(dlg.確定)
    End Sub

    <Theory>
    <InlineData("button")>
    <InlineData("F12")>
    <InlineData("Escape")>
    Public Sub Cancel_hands_back_nothing_and_closes(ByVal way As String)
        Dim dlg As Dia_担当者検索 = Show(91, Nothing, Function(d) "key Down " & If(way = "button", Click(Find(d, "btn_閉じる"), Find(d, "btn_閉じる").ClientRectangle), "key " & way))

        Assert.False(dlg.Visible)
        Assert.False(dlg.確定)
        Assert.Equal(0L, dlg.担当者CD)
        Assert.Equal("", dlg.担当者名)
    End Sub

End Class
