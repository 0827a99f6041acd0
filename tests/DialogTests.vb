''' <summary>
''' Each test puts its own rows into the SQL Server stand-in, shows Dia_Touch選択 as a caller does and
''' drives it through its own buttons and keys.
''' </summary>
Public Class DialogTests
    Implements IClassFixture(Of StandIn)
    Private ReadOnly cs As String
    ''' <summary>
    ''' Set by the FormClosing handler that Show adds and reset at the start of each Show, so after
    ''' Show returns it tells the test whether its own action closed that dialog.
    ''' </summary>
    Private closedItself As Boolean
    ''' <summary>
    ''' Every button Job01 expects to be visible in the customer view: the kana-row filters and the
    ''' three view switches.
    ''' </summary>
    Private Shared ReadOnly customerButtons As String() = {"btn_全て", "btn_あ行", "btn_か行", "btn_さ行", "btn_た行",
        "btn_な行", "btn_は行", "btn_ま行", "btn_や行", "btn_ら行", "btn_わ行", "btn_顧客", "btn_PET", "btn_ALL"}

    ''' <summary>
    ''' xUnit builds a new instance for each test but passes the one shared fixture. Emptying all
    ''' five tables first means no test sees rows that an earlier test put into the same server.
    ''' </summary>
    Public Sub New(db As StandIn)
        cs = db.ConnectionString
        For Each table In {"M_10_顧客", "M_11_PET", "M_02_ITEM", "M_20_商品", "M_09_担当者"}
            Exec("DELETE FROM " & table)
        Next
    End Sub

    <Fact>
    Public Sub Job01_Customers_are_listed_by_KANA_in_the_grid()
        ' The rows are inserted out of order. The expected order follows KANA: ｲ (U+FF72) comes
        ' before ｻ (U+FF7B), which comes before ﾔ (U+FF94). Each button text is expected to begin
        ' with a space.
        Customer(1, "山田", "ﾔﾏﾀﾞ") : Customer(2, "伊藤", "ｲﾄｳ") : Customer(3, "佐藤", "ｻﾄｳ")
        Show(T.顧客マスタ, Sub(d)
                              Assert.Equal({" 伊藤", " 佐藤", " 山田"}, Items(d))
                              Assert.All(customerButtons, Sub(n) Assert.True(Btn(d, n).Visible, n))
                              ' The button named ITEM11 is expected at x 175 and y 78 on the form.
                              ' This pins the grid layout, so a change to button size or spacing
                              ' fails here.
                              Assert.Equal(New Point(5 + 170, 5 + 73), Btn(d, "btn_ITEM11").Location)
                          End Sub)
    End Sub

    <Fact>
    Public Sub Job02_A_kana_row_lists_its_rows_from_the_first_page()
        ' There are 55 customers under ｱ, more than the 50 item buttons. あ行 therefore shows only
        ' A00 to A49, while the message still counts all 55.
        For i = 0 To 54
            Customer(i + 1, "A" & i.ToString("00"), "ｱ" & i.ToString("00"))
        Next
        ' ｶﾞｸ carries a dakuten, yet it is expected under か行. ｶﾄｳ sorts first because its second
        ' character, ﾄ (U+FF84), is lower than the voiced mark ﾞ (U+FF9E).
        Customer(100, "学", "ｶﾞｸ") : Customer(101, "加藤", "ｶﾄｳ")
        Show(T.顧客マスタ, Sub(d)
                              Click(d, "btn_か行")
                              Assert.Equal({" 加藤", " 学"}, Items(d))
                              Assert.Equal("か行で表示しています。データ件数は2件です", Message(d))
                              ' R1 first moves 全て to a later page. The expected A00 to A49 shows
                              ' that choosing a kana row starts again from the first page.
                              Click(d, "btn_全て", "btn_R1", "btn_あ行")
                              Assert.Equal(Enumerable.Range(0, 50).Select(Function(i) " A" & i.ToString("00")), Items(d))
                              Assert.Equal("あ行で表示しています。データ件数は55件です", Message(d))
                              Click(d, "btn_全て")
                              ' 57 is the 55 ｱ rows plus the two か行 rows.
                              Assert.Equal("全てで表示しています。データ件数は57件です", Message(d))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Job03_View_buttons_switch_the_list_and_requery_only_on_a_change()
        Customer(1, "山田", "ﾔﾏﾀﾞ") : Item("CRM_PETTYPE", 1, "犬", "犬") : Pet(1, "ポチ", "ﾎﾟﾁ", 1)
        Show(T.顧客マスタ, Sub(d)
                              Click(d, "btn_PET")
                              ' A pet entry is expected as the pet name with its type in
                              ' parentheses, a CRLF, then the owner name followed by 様.
                              Assert.Equal({" ポチ(犬)" & vbCrLf & "山田様"}, Items(d))
                              Assert.Equal("ペット名で表示しています。データ件数は1件です", Message(d))
                              ' A second pet is inserted while the dialog is open. Clicking the
                              ' view that is already showing is expected to leave the list at one
                              ' entry, so no new query runs.
                              Pet(1, "タマ", "ﾀﾏ", 1)
                              Click(d, "btn_PET")
                              Assert.Single(Items(d))
                              ' Switching to a different view requeries and finds both pets. Their
                              ' order inside the parentheses is not fixed, so the regex accepts
                              ' either order.
                              Click(d, "btn_ALL")
                              Assert.Matches("^ 山田\((ポチ,タマ|タマ,ポチ)\)$", Items(d).Single())
                              Assert.Equal("お客様名＋ペット名＋ペット種類で表示しています。データ件数は1件です", Message(d))
                              Click(d, "btn_顧客")
                              Assert.Equal({" 山田"}, Items(d))
                              Assert.Equal("お客様名で表示しています。データ件数は1件です", Message(d))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Job04_Pets_show_their_type_and_owner_and_return_the_owner()
        Customer(1, "山田", "ﾔﾏﾀﾞ") : Customer(2, "佐藤", "ｻﾄｳ")
        Item("CRM_PETTYPE", 1, "犬", "犬") : Item("CRM_PETTYPE", 2, "猫", "猫") : Item("COLOR", 2, "黒", "黒")
        ' ハナ has 有効FLG 1 and is expected to be left out. ルル has type 9, which matches no
        ' CRM_PETTYPE item, so its parentheses are empty. COLOR 2 is a different kind and must not
        ' name type 2. The kana order is ﾎ, ﾐ, ﾙ.
        Pet(2, "ミケ", "ﾐｹ", 2) : Pet(1, "ポチ", "ﾎﾟﾁ", 1) : Pet(1, "ハナ", "ﾊﾅ", 1, 1) : Pet(1, "ルル", "ﾙﾙ", 9)
        Dim dlg = Show(T.PETマスタ, Sub(d)
                                       Assert.Equal({" ポチ(犬)" & vbCrLf & "山田様", " ミケ(猫)" & vbCrLf & "佐藤様", " ルル()" & vbCrLf & "山田様"}, Items(d))
                                       ' The second entry is ミケ. The expected ITEMCD 2 is the
                                       ' owner's customer code, and ITEM略称 is expected to be
                                       ' empty.
                                       Click(d, "btn_ITEM01")
                                   End Sub)
        Result(dlg, True, False, 2, "ミケ(猫)" & vbCrLf & "佐藤様", "")
    End Sub

    <Fact>
    Public Sub Job05_Customers_with_pets_are_one_entry_each()
        Customer(1, "山田", "ﾔﾏﾀﾞ") : Customer(2, "佐藤", "ｻﾄｳ")
        ' Customer 1 gets two pets, which must fold into a single entry.
        Pet(1, "ポチ", "ﾎﾟﾁ", 1) : Pet(2, "ミケ", "ﾐｹ", 2) : Pet(1, "タマ", "ﾀﾏ", 2)
        Dim dlg = Show(T.顧客PETマスタ, Sub(d)
                                         Assert.Equal(" 佐藤(ミケ)", Items(d)(0))
                                         Assert.Matches("^ 山田\((ポチ,タマ|タマ,ポチ)\)$", Items(d)(1))
                                         Assert.Equal(2, Items(d).Length)
                                         Click(d, "btn_ITEM01")
                                     End Sub)
        ' ITEM略称 is expected to hold the customer name alone, while ITEM名称 also carries the pet
        ' names.
        Assert.Equal({CObj(True), False, 1, "山田"}, {CObj(dlg.確定), dlg.クリア, dlg.ITEMCD, dlg.ITEM略称})
        Assert.Matches("^山田\((ポチ,タマ|タマ,ポチ)\)$", dlg.ITEM名称)
    End Sub

    <Fact>
    Public Sub Job06_Products_of_each_kind_are_listed_and_returned_with_their_price()
        ' The arguments are code, name, abbreviation, price, 商品区分 and 有効FLG. The hotel list
        ' expects kinds 2, 3 and 4, and the beauty list kinds 1, 2 and 4, each ordered by code.
        ' Product 5 has 有効FLG 1 and appears in neither.
        Product(4, "トリミング", "TR", 4000, 4) : Product(1, "シャンプー", "SP", 1000, 1) : Product(2, "カット", "CT", 2000, 2)
        Product(3, "宿泊", "ST", 3000, 3) : Product(5, "廃番", "X", 5000, 1, 1)
        Show(T.商品マスタPETホテル, Sub(d) Assert.Equal({" カット", " 宿泊", " トリミング"}, Items(d)))
        Dim dlg = Show(T.商品マスタPET美容, Sub(d)
                                            Assert.Equal({" シャンプー", " カット", " トリミング"}, Items(d))
                                            Click(d, "btn_ITEM02")
                                        End Sub)
        ' ITEM02 is the third entry, トリミング, with code 4 and price 4000.
        Result(dlg, True, False, 4, "トリミング", "TR", 4000)
    End Sub

    <Fact>
    Public Sub Job07_Staff_are_listed_by_code_and_returned()
        ' The expected order is by code, not by insertion. 田中 has 有効FLG 1 and is excluded, which
        ' leaves 高橋 at ITEM01.
        Staff(2, "高橋 三郎", "高橋") : Staff(1, "鈴木 次郎", "鈴木") : Staff(3, "田中 四郎", "田中", 1)
        Dim dlg = Show(T.担当者マスタ, Sub(d)
                                        Assert.Equal({" 鈴木 次郎", " 高橋 三郎"}, Items(d))
                                        Click(d, "btn_ITEM01")
                                    End Sub)
        Result(dlg, True, False, 2, "高橋 三郎", "高橋")
    End Sub

    <Fact>
    Public Sub Job08_Items_of_one_kind_between_the_bounds()
        ' Item takes 有効FLG before 見出区分. COLOR 3 has 見出区分 1 and COLOR 4 has 有効FLG 1, so from COLOR
        ' 2 to 5 only 黒 and 赤 remain. SIZE 3 is excluded by its kind.
        Item("COLOR", 1, "白", "W") : Item("COLOR", 2, "黒", "B") : Item("COLOR", 3, "色", "H", 見出区分:=1)
        Item("COLOR", 4, "茶", "BR", 1) : Item("COLOR", 5, "赤", "R") : Item("COLOR", 6, "青", "BL") : Item("SIZE", 3, "小", "S")
        Dim dlg = Show(T.アイテムマスタ, Sub(d)
                                          Assert.Equal({" 黒", " 赤"}, Items(d))
                                          Click(d, "btn_ITEM01")
                                      End Sub,
                       Sub(d)
                           ' The setup runs before ShowDialog, so the kind and both bounds are set
                           ' before the dialog loads its list.
                           d.ITEM区分 = "COLOR" : d.開始ITEMCD = 2 : d.終了ITEMCD = 5
                       End Sub)
        Result(dlg, True, False, 5, "赤", "R")
    End Sub

    <Fact>
    Public Sub Job09_Choosing_on_a_later_page_returns_that_pages_item_and_closes()
        ' There are 55 products of kind 1. R1 moves to the second page, which holds 51 to 55.
        ' ITEM02 is its third entry, code 53, priced 53 × 10 = 530.
        For i = 1 To 55
            Product(i, "P" & i, "p" & i, i * 10, 1)
        Next
        Dim dlg = Show(T.商品マスタPET美容, Sub(d) Click(d, "btn_R1", "btn_ITEM02"))
        Assert.True(closedItself)
        Result(dlg, True, False, 53, "P53", "p53", 530)
    End Sub

    <Fact>
    Public Sub Job10_Paging_moves_by_50_and_stops_at_both_ends()
        ' 120 rows make pages of 1–50, 51–100 and 101–120.
        For i = 1 To 120
            Staff(i, "S" & i.ToString("000"), "")
        Next
        Show(T.担当者マスタ, Sub(d)
                                Click(d, "btn_L1")
                                Assert.Equal(" S001", Items(d)(0))
                                Click(d, "btn_R1")
                                Assert.Equal(" S051", Items(d)(0))
                                ' The last page is expected after R2 and R1, so moving right never
                                ' goes past 101–120. L1 twice from the middle page likewise stops
                                ' at the first page.
                                Click(d, "btn_R2", "btn_R1")
                                Assert.Equal(Enumerable.Range(101, 20).Select(Function(i) " S" & i.ToString("000")), Items(d))
                                Click(d, "btn_L2")
                                Assert.Equal(" S051", Items(d)(0))
                                Click(d, "btn_L1", "btn_L1")
                                Assert.Equal(Enumerable.Range(1, 50).Select(Function(i) " S" & i.ToString("000")), Items(d))
                            End Sub)
    End Sub

    <Fact>
    Public Sub Job11_Clear_by_button_or_F1()
        Staff(1, "鈴木 次郎", "鈴木")
        ' Each way of clearing shows a fresh dialog. Clearing is expected to confirm with code 0
        ' and empty strings.
        For Each clear As Action(Of Dia_Touch選択) In {Sub(d) Click(d, "btn_クリア"), Sub(d) Key(d, Keys.F1)}
            Dim dlg = Show(T.担当者マスタ, clear)
            Assert.True(closedItself)
            Result(dlg, True, True, 0, "", "")
        Next
    End Sub

    <Fact>
    Public Sub Job12_Cancel_by_button_F12_or_Esc()
        Staff(1, "鈴木 次郎", "鈴木")
        ' A cancel is expected to leave 確定 False and both strings Nothing, not empty.
        For Each cancel As Action(Of Dia_Touch選択) In {Sub(d) Click(d, "btn_閉じる"), Sub(d) Key(d, Keys.F12), Sub(d) Key(d, Keys.Escape)}
            Dim dlg = Show(T.担当者マスタ, cancel)
            Assert.True(closedItself)
            Result(dlg, False, False, 0, Nothing, Nothing)
        Next
    End Sub

    <Fact>
    Public Sub Kana_rows_filter_the_pet_views_by_their_own_KANA_with_dakuten_and_handakuten()
        ' In the PET view, パン (ﾊﾟ, with handakuten) falls under は行 even though its owner 佐藤 is
        ' under さ行. In the ALL view, 学 falls under か行 by its own kana even though its pet タマ is
        ' under た行.
        Customer(1, "学", "ｶﾞｸ") : Customer(2, "佐藤", "ｻﾄｳ")
        Item("CRM_PETTYPE", 1, "犬", "犬")
        Pet(2, "パン", "ﾊﾟﾝ", 1) : Pet(1, "タマ", "ﾀﾏ", 1)
        Show(T.顧客マスタ, Sub(d)
                              Click(d, "btn_PET", "btn_は行")
                              Assert.Equal({" パン(犬)" & vbCrLf & "佐藤様"}, Items(d))
                              Click(d, "btn_ALL", "btn_か行")
                              Assert.Equal({" 学(タマ)"}, Items(d))
                          End Sub)
    End Sub

    <Fact>
    Public Sub Rows_with_有効FLG_or_削除済FLG_set_are_left_out_and_NULL_counts_as_0()
        ' The arguments after the kana are 有効FLG and 削除済FLG. A and B each have one flag set to 1.
        ' C and D each have one flag NULL and are expected to stay.
        Customer(1, "A", "ｱ", 1, 0) : Customer(2, "B", "ｲ", 0, 1) : Customer(3, "C", "ｳ", Nothing, 0) : Customer(4, "D", "ｴ", 0, Nothing)
        Show(T.顧客マスタ, Sub(d) Assert.Equal({" C", " D"}, Items(d)))
    End Sub

    <Fact>
    Public Sub Items_with_ITEM区分_unset_or_one_bound()
        ' With ITEM区分 never set, only the row whose 区分 is empty is expected. A single bound limits
        ' only its own side, inclusive: from 2 gives 2 and 3, and up to 2 gives 1 and 2.
        Item("", 1, "無", "N") : Item("COLOR", 1, "白", "W") : Item("COLOR", 2, "黒", "B") : Item("COLOR", 3, "茶", "BR")
        Show(T.アイテムマスタ, Sub(d) Assert.Equal({" 無"}, Items(d)))
        Show(T.アイテムマスタ, Sub(d) Assert.Equal({" 黒", " 茶"}, Items(d)), Sub(d)
                                                                             d.ITEM区分 = "COLOR" : d.開始ITEMCD = 2
                                                                         End Sub)
        Show(T.アイテムマスタ, Sub(d) Assert.Equal({" 白", " 黒"}, Items(d)), Sub(d)
                                                                             d.ITEM区分 = "COLOR" : d.終了ITEMCD = 2
                                                                         End Sub)
    End Sub

    <Fact>
    Public Sub Customer_pet_view_shows_customers_without_pets_and_keeps_equal_KANA_apart()
        ' The two 山田 rows share one KANA. Code order puts A before B, and each is expected to keep
        ' its own pets. 伊藤 has no pets and shows empty parentheses.
        Customer(2, "山田B", "ﾔﾏﾀﾞ") : Customer(1, "山田A", "ﾔﾏﾀﾞ") : Customer(3, "伊藤", "ｲﾄｳ")
        Pet(2, "ミケ", "ﾐｹ", 1) : Pet(1, "ポチ", "ﾎﾟﾁ", 1) : Pet(2, "タマ", "ﾀﾏ", 1) : Pet(1, "ハナ", "ﾊﾅ", 1)
        Show(T.顧客PETマスタ, Sub(d)
                                 Dim list = Items(d)
                                 Assert.Equal(3, list.Length)
                                 Assert.Equal(" 伊藤()", list(0))
                                 Assert.Matches("^ 山田A\((ポチ,ハナ|ハナ,ポチ)\)$", list(1))
                                 Assert.Matches("^ 山田B\((ミケ,タマ|タマ,ミケ)\)$", list(2))
                             End Sub)
    End Sub

    <Fact>
    Public Sub More_than_501_rows_are_all_listed_in_both_customer_views()
        ' Ten R1 clicks lead to the eleventh page, which holds 501 to 520. In the customer-pet
        ' view none of these customers has pets, hence the "()" suffix.
        For i = 1 To 520
            Customer(i, "C" & i, "ｱ" & i.ToString("000"))
        Next
        For Each view In {T.顧客マスタ, T.顧客PETマスタ}
            Dim suffix = If(view = T.顧客マスタ, "", "()")
            Show(view, Sub(d)
                           Click(d, Enumerable.Repeat("btn_R1", 10).ToArray())
                           Assert.Equal(Enumerable.Range(501, 20).Select(Function(i) " C" & i & suffix), Items(d))
                       End Sub)
        Next
    End Sub

    ' Shows the dialog as a caller does; act runs once it is shown, then the dialog is closed if it
    ' is still open. closedItself tells whether act closed it.
    Private Function Show(type As T, act As Action(Of Dia_Touch選択), Optional setup As Action(Of Dia_Touch選択) = Nothing) As Dia_Touch選択
        Dim dlg As New Dia_Touch選択 With {.ConnectionString = cs, .検索TYPE = type}
        If setup IsNot Nothing Then setup(dlg)
        Dim failure As Exception = Nothing
        closedItself = False
        ' The handler also fires for the cleanup Close in the Shown handler, which is why that
        ' line resets the flag.
        AddHandler dlg.FormClosing, Sub() closedItself = True
        AddHandler dlg.Shown, Sub()
                                  Try
                                      ' An exception thrown inside Shown would surface from within
                                      ' ShowDialog's message loop. Catching it here lets the
                                      ' dialog close normally first.
                                      act(dlg)
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                                  ' In a one-line If, both statements after Then depend on the
                                  ' condition. The cleanup Close sets closedItself, and the reset
                                  ' puts it back to False.
                                  If Not closedItself Then dlg.Close() : closedItself = False
                              End Sub
        dlg.ShowDialog()
        ' ExceptionDispatchInfo rethrows the assertion failure with its original stack trace,
        ' after the modal loop has ended.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return dlg
    End Function

    Private Shared Sub Result(dlg As Dia_Touch選択, 確定 As Boolean, クリア As Boolean, cd As Integer, name As String, abbr As String, Optional price As Integer = 0)
        ' Comparing object arrays means one failure shows all six values at once.
        Assert.Equal({CObj(確定), クリア, cd, name, abbr, price}, {CObj(dlg.確定), dlg.クリア, dlg.ITEMCD, dlg.ITEM名称, dlg.ITEM略称, dlg.ITEM単価})
    End Sub

    ' The texts of the visible item buttons, in button order.
    Private Shared Function Items(dlg As Form) As String()
        ' Buttons ITEM00 to ITEM49 are read in name order, and hidden ones are dropped. Visible is
        ' true only while the form is shown, so this is called inside act.
        Return Enumerable.Range(0, 50).Select(Function(i) Btn(dlg, "btn_ITEM" & i.ToString("00"))).Where(Function(b) b.Visible).Select(Function(b) b.Text).ToArray()
    End Function

    Private Shared Function Btn(dlg As Form, name As String) As Button
        ' Find searches nested containers. Single fails the test if the name matches no control or
        ' more than one.
        Return CType(dlg.Controls.Find(name, True).Single(), Button)
    End Function

    Private Shared Sub Click(dlg As Form, ParamArray names As String())
        For Each n In names
            Btn(dlg, n).PerformClick()
        Next
    End Sub

    Private Shared Sub Key(dlg As Form, k As Keys)
        ' OnKeyDown is protected, so it is invoked by reflection on the form. This raises the
        ' form's KeyDown directly, with no focused control involved.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {New KeyEventArgs(k)})
    End Sub

    Private Shared Function Message(dlg As Form) As String
        Return dlg.Controls.Find("lbl_Message", True).Single().Text
    End Function

    Private Sub Exec(sql As String, ParamArray values As Object())
        Using cn As New SqlConnection(cs)
            cn.Open()
            Dim cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                ' A Nothing value is sent as DBNull, which is how Customer inserts NULL flags.
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Customer(cd As Integer, name As String, kana As String, Optional 有効FLG As Object = 0, Optional 削除済FLG As Object = 0)
        ' The values are positional, so they must follow the column order that Schema.sql gives
        ' M_10_顧客.
        Exec("INSERT INTO M_10_顧客 VALUES (@p0, @p1, @p2, @p3, @p4)", cd, name, kana, 有効FLG, 削除済FLG)
    End Sub

    Private Sub Pet(顧客CD As Integer, name As String, kana As String, 種別CD As Integer, Optional 有効FLG As Integer = 0)
        ' The last column always gets 0, so no test can set it.
        Exec("INSERT INTO M_11_PET VALUES (@p0, @p1, @p2, @p3, @p4, 0)", 顧客CD, name, kana, 種別CD, 有効FLG)
    End Sub

    Private Sub Item(区分 As String, cd As Integer, name As String, abbr As String, Optional 有効FLG As Integer = 0, Optional 見出区分 As Integer = 0)
        ' 見出区分 is bound before 有効FLG, the reverse of this method's own parameter order.
        Exec("INSERT INTO M_02_ITEM VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0)", 区分, cd, name, abbr, 見出区分, 有効FLG)
    End Sub

    Private Sub Product(cd As Integer, name As String, abbr As String, price As Integer, 商品区分 As Integer, Optional 有効FLG As Integer = 0)
        ' The trailing column is fixed at 0, as it is for Pet, Item and Staff.
        Exec("INSERT INTO M_20_商品 VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0)", cd, name, abbr, price, 商品区分, 有効FLG)
    End Sub

    Private Sub Staff(cd As Integer, name As String, abbr As String, Optional 有効FLG As Integer = 0)
        ' Staff has four values, the fewest of the insert helpers, plus the fixed trailing 0.
        Exec("INSERT INTO M_09_担当者 VALUES (@p0, @p1, @p2, @p3, 0)", cd, name, abbr, 有効FLG)
    End Sub
End Class
