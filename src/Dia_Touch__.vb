''' <summary>
''' Shows a touch-screen picker of 50 large buttons for choosing one record of a chosen kind
''' (customers, pets, customers with their pets, two product groups, staff, or items of one ITEM区分),
''' and hands the pick back through read-only properties. The caller sets ConnectionString, 検索TYPE
''' and, for items, ITEM区分 and the code bounds before the form loads. Load then builds the buttons,
''' runs Set_Data to fill m_Local.arrITEM and int件数 from SQL Server, and runs Set_List to paint one
''' page starting at intStartPos. The paging, kana-row and mode buttons rerun Set_Data or Set_List
''' over the same shared m_Local state. Clicking an item, クリア or 閉じる sets 確定, クリア and the chosen
''' values and closes the form.
''' </summary>
Public Class Dia_Touch選択
    ''' <summary>
    ''' Holds the state the form's handlers share: settings from the caller, the loaded records, the
    ''' current page and the result of the pick. One instance lives in m_Local and is prepared by
    ''' initialize in the constructor.
    ''' </summary>
    Private Structure STRUCT_LOCAL
        ''---------------------------------------------------
        '' 外部から設定を受け取る項目
        ''---------------------------------------------------
        Dim strConnectionString As String   '接続文字列

        ''---------------------------------------------------
        '' アイテム選択画面での利用項目
        ''---------------------------------------------------
        Dim intBtnMAX As Integer                 'ボタン個数
        ''' <summary>
        ''' Number of valid records in arrITEM; the array is usually longer, so loops must stop at
        ''' this count, not at its length.
        ''' </summary>
        Dim int件数 As Integer                      'データの件数
        Dim arrITEM As STRUCT_ITEM()        'アイテム配列
        ''' <summary>
        ''' Index in arrITEM of the record shown on button 0; paging moves it in steps of intBtnMAX.
        ''' </summary>
        Dim intStartPos As Integer              '表示開始位置
        ''' <summary>
        ''' Picks which query Set_Data runs and how its rows become items; the mode buttons can
        ''' change it while the form is open.
        ''' </summary>
        Dim int選択TYPE As en選択TYPE
        Dim strITEM区分 As String
        ''' <summary>
        ''' -1 in either field leaves that side of the ITEMCD range open; they are used only by the
        ''' アイテムマスタ query.
        ''' </summary>
        Dim int開始CD As Integer, int終了CD As Integer

        ''---------------------------------------------------
        '' アイテム選択後に設定する項目
        ''---------------------------------------------------
        Dim int選択CD As Integer          '外部設定用コード
        Dim str選択名称 As String    '名称
        Dim str選択略称 As String    '略称
        Dim int選択単価 As Integer

        ''' <summary>
        ''' Created in Init_Form; button n shows the record at intStartPos + n, and its Name ends in
        ''' the two-digit n that btn_ITEM_Click reads back.
        ''' </summary>
        Dim btnITEM() As Button    'アイテムボタン n=0～49

        ''' <summary>
        ''' Together with blnクリア this tells the caller how the form closed: an item pick gives
        ''' True/False, クリア gives True/True, and 閉じる gives False/False.
        ''' </summary>
        Dim bln確定 As Boolean    'True:データあり False:キャンセル
        Dim blnクリア As Boolean  'True:クリアボタン指定

        '-----------------------------------------------------------------
        '　機能：イニシャライズ関数
        '　引数：なし
        '　説明：最大表示数取得,ボタン配列構造体変数の初期化,関数配列構造体の初期化
        '-----------------------------------------------------------------
        Public Sub initialize()
            ' Page size: 50 buttons laid out in 5 columns of 10.
            intBtnMAX = 50
            int開始CD = -1 : int終了CD = -1

            ' Indexes 0 to 49, one per button.
            ReDim btnITEM(intBtnMAX - 1)
            ' Starts with 501 slots (index 0 to 500); Set_Data adds 200 more whenever a query
            ' returns more rows.
            ReDim arrITEM(Me.intBtnMAX * 10)
        End Sub

    End Structure
    ''' <summary>
    ''' One loaded record; Set_Data fills intCD, str名称, str略称 and int単価 from each row.
    ''' </summary>
    Private Structure STRUCT_ITEM
        Dim intCD As Integer
        Dim str名称 As String   'アイテム名称
        Dim str略称 As String   'アイテム略称
        Dim strKANA As String
        Dim int単価 As Integer
        Dim int商品分類 As Integer
        ''' <summary>
        ''' Read by Set_List to colour the button with clickColor.
        ''' </summary>
        Dim blnSelected As Boolean  '選択状態 True:選択状態

    End Structure
    ''' <summary>
    ''' Chooses the table, the filter and the way rows become items in Set_Data; only the customer,
    ''' pet and customer-pet kinds take a kana filter.
    ''' </summary>
    Public Enum en選択TYPE
        顧客マスタ
        商品マスタPET美容
        商品マスタPETホテル
        担当者マスタ
        アイテムマスタ
        PETマスタ
        顧客PETマスタ
    End Enum

#Region "Property"

    ''' <summary>
    ''' The write-only settings below are read when the form loads, so they must be set after New
    ''' and before the form is shown.
    ''' </summary>
    Public WriteOnly Property ConnectionString As String
        Set(ByVal value As String)
            m_Local.strConnectionString = value
        End Set
    End Property
    Public WriteOnly Property 検索TYPE As en選択TYPE
        Set(ByVal value As en選択TYPE)
            m_Local.int選択TYPE = value
        End Set
    End Property
    Public WriteOnly Property ITEM区分 As String
        Set(ByVal value As String)
            m_Local.strITEM区分 = value
        End Set
    End Property
    Public WriteOnly Property 開始ITEMCD As Integer
        Set(ByVal value As Integer)
            m_Local.int開始CD = value
        End Set
    End Property
    Public WriteOnly Property 終了ITEMCD As Integer
        Set(ByVal value As Integer)
            m_Local.int終了CD = value
        End Set
    End Property
    ''' <summary>
    ''' The read-only results below are filled only when the form closes; check 確定 and クリア first to
    ''' see whether they hold a pick.
    ''' </summary>
    Public ReadOnly Property ITEMCD As Integer
        Get
            Return m_Local.int選択CD
        End Get
    End Property
    Public ReadOnly Property ITEM名称 As String
        Get
            Return m_Local.str選択名称
        End Get
    End Property
    Public ReadOnly Property ITEM略称 As String
        Get
            Return m_Local.str選択略称
        End Get
    End Property
    Public ReadOnly Property ITEM単価 As Integer
        Get
            Return m_Local.int選択単価
        End Get
    End Property

    Public ReadOnly Property 確定 As Boolean
        Get
            Return m_Local.bln確定
        End Get
    End Property
    Public ReadOnly Property クリア As Boolean
        Get
            Return m_Local.blnクリア
        End Get
    End Property

#End Region

    ''' <summary>
    ''' F1 acts as クリア, and F12 and Escape act as 閉じる, by raising those buttons' click handlers so
    ''' the results are set exactly as with a touch.
    ''' </summary>
    Private Sub Dia_Touch選択_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_クリア.PerformClick()
            Case Keys.F12
                btn_閉じる.PerformClick()
            Case Keys.Escape
                btn_閉じる.PerformClick()
        End Select

    End Sub
    ''' <summary>
    ''' Order matters: Init_Form creates the buttons that Set_List writes into, and Set_Data must
    ''' fill arrITEM and int件数 before Set_List pages through them.
    ''' </summary>
    Private Sub Dia_Touch選択_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Init_Form()
        Call Set_Data()
        Call Set_List(0)
    End Sub
    Private Sub Init_Form()
        m_clsICF.SetRegionToLabel(lbl_Message)

        '-------------------------------------------
        ' ボタン：アイテム情報設定()
        '-------------------------------------------
        Dim intBtnWidth = 170, intBtnHeight As Integer = 73
        Dim intTop = 5, intLeft = 5
        For i As Integer = 0 To UBound(m_Local.btnITEM)
            m_Local.btnITEM(i) = New Button

            With m_Local.btnITEM(i)
                ' Buttons fill columns top to bottom: the row is i Mod 10 and the column is i / 10
                ' rounded down. Example: i = 23 gives row 3, column 2, so Top = 5 + 3*73 = 224 and
                ' Left = 5 + 2*170 = 345.
                .Top = intTop + (i Mod 10) * intBtnHeight
                .Left = intLeft + Int(i / 10) * intBtnWidth
                .Width = intBtnWidth
                .Height = intBtnHeight
                .Font = New Font("MS UI Gothic", 11, FontStyle.Regular)
                ' The text is a placeholder that Set_List replaces; the two-digit suffix of Name
                ' is what btn_ITEM_Click uses to find the button's index.
                .Text = "TEXT" & i.ToString("00")
                .Name = "btn_ITEM" & i.ToString("00")
                .Visible = True
            End With
            ' All 50 buttons share one handler, which tells them apart by Name.
            AddHandler m_Local.btnITEM(i).Click, AddressOf btn_ITEM_Click
        Next
        ' The kana-row and mode buttons are shown only when the form opens for customers or
        ' customers with pets; for other kinds this method leaves their visibility unchanged.
        If m_Local.int選択TYPE = en選択TYPE.顧客マスタ Or m_Local.int選択TYPE = en選択TYPE.顧客PETマスタ Then
            Me.btn_全て.Visible = True
            Me.btn_あ行.Visible = True
            Me.btn_か行.Visible = True
            Me.btn_さ行.Visible = True
            Me.btn_た行.Visible = True
            Me.btn_な行.Visible = True
            Me.btn_は行.Visible = True
            Me.btn_ま行.Visible = True
            Me.btn_や行.Visible = True
            Me.btn_ら行.Visible = True
            Me.btn_わ行.Visible = True

            Me.btn_ALL.Visible = True
            Me.btn_PET.Visible = True
            Me.btn_顧客.Visible = True

        End If

        ' The buttons are added to the panel only after the loop, so each is already positioned
        ' when it appears.
        Me.pnl_BtnItem.Controls.AddRange(m_Local.btnITEM)
        Me.TopMost = True

    End Sub
    ''' <summary>
    ''' Builds one SELECT for the current kind and loads its rows into arrITEM, resetting int件数 to
    ''' the new count. str条件 is a string of leading kana characters; an empty string loads every
    ''' active row. Entries past int件数 left from an earlier load stay in the array but are never
    ''' shown.
    ''' </summary>
    Private Sub Set_Data(Optional ByVal str条件 As String = "")

        Dim cmd As SqlClient.SqlCommand
        Dim cn As SqlClient.SqlConnection
        Dim dr As SqlClient.SqlDataReader

        Dim strSQL As String = ""

        Select Case m_Local.int選択TYPE
            Case en選択TYPE.顧客マスタ
                strSQL &= " SELECT 顧客CD AS CD,顧客名 AS 名称,"
                strSQL &= " '' AS 略称,"
                strSQL &= " 0 AS 単価"
                strSQL &= " FROM "
                strSQL &= " M_10_顧客 "
                strSQL &= " WHERE "
                ' A NULL 有効FLG or 削除済FLG counts as 0, so only rows with both at 0 are loaded;
                ' every query below uses the same rule.
                strSQL &= "     ISNULL(有効FLG,0)=0 "
                strSQL &= " AND ISNULL(削除済FLG,0)=0 "
                ' Each character of str条件 adds three patterns: the character alone, and the
                ' character followed by the halfwidth voiced or semi-voiced sound mark (U+FF9E,
                ' U+FF9F). Only the first test is written without a leading OR. Example: a
                ' two-character filter gives six LIKE tests joined by OR.
                If str条件.Length > 0 Then
                    strSQL &= " AND ("
                    For i As Integer = 0 To str条件.Length - 1
                        If i = 0 Then
                            strSQL &= " KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        Else
                            strSQL &= " OR KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        End If
                    Next
                    strSQL &= ")"
                End If
                strSQL &= " ORDER BY M_10_顧客.KANA"
            Case en選択TYPE.PETマスタ
                ' CD here is the owner's customer code, so picking a pet returns the customer's
                ' code. 名称 is the pet name with its type in brackets; the type comes from
                ' M_02_ITEM rows of ITEM区分 'CRM_PETTYPE' and is left empty when none matches.
                strSQL &= " SELECT M_11_PET.顧客CD AS CD,顧客名,PET名 + '(' + ISNULL(種別.種別名,'') + ')' AS 名称 ,"
                strSQL &= " '' AS 略称,"
                strSQL &= " 0 AS 単価"
                strSQL &= " FROM "
                strSQL &= " M_11_PET "
                strSQL &= " LEFT JOIN M_10_顧客 ON M_11_PET.顧客CD=M_10_顧客.顧客CD "
                strSQL &= " LEFT JOIN (" 'PET種別の取得
                strSQL &= " SELECT ITEMCD,名称 AS 種別名 FROM M_02_ITEM WHERE "
                strSQL &= "        ITEM区分='CRM_PETTYPE'"
                strSQL &= "    AND 見出区分=0 AND ISNULL(有効FLG,0)=0 AND ISNULL(削除済FLG,0)=0"
                strSQL &= " ) AS 種別 ON M_11_PET.種別CD=種別.ITEMCD"
                strSQL &= " WHERE "
                strSQL &= "     ISNULL(M_11_PET.有効FLG,0)=0 "
                strSQL &= " AND ISNULL(M_11_PET.削除済FLG,0)=0 "
                If str条件.Length > 0 Then
                    strSQL &= " AND ("
                    For i As Integer = 0 To str条件.Length - 1
                        If i = 0 Then
                            strSQL &= " M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        Else
                            strSQL &= " OR M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR M_11_PET.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        End If
                    Next
                    strSQL &= ")"
                End If
                strSQL &= " ORDER BY M_11_PET.KANA"
            Case en選択TYPE.顧客PETマスタ
                ' These columns are not aliased to CD and 名称, because the customer-pet branch of
                ' the reading loop reads 顧客CD, 顧客名 and PET名 directly.
                strSQL &= " SELECT M_10_顧客.顧客CD,顧客名,PET名"
                strSQL &= " FROM "
                strSQL &= " M_10_顧客 "
                strSQL &= " LEFT JOIN M_11_PET ON M_10_顧客.顧客CD=M_11_PET.顧客CD "
                strSQL &= " WHERE "
                strSQL &= "     ISNULL(M_10_顧客.有効FLG,0)=0 "
                strSQL &= " AND ISNULL(M_10_顧客.削除済FLG,0)=0 "
                If str条件.Length > 0 Then
                    strSQL &= " AND ("
                    For i As Integer = 0 To str条件.Length - 1
                        If i = 0 Then
                            strSQL &= " M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        Else
                            strSQL &= " OR M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & "%'"
                            strSQL &= " OR M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9E) & "%'"
                            strSQL &= " OR M_10_顧客.KANA LIKE '" & str条件.Substring(i, 1) & ChrW(&HFF9F) & "%'"
                        End If
                    Next
                    strSQL &= ")"
                End If
                ' Sorting by 顧客CD after KANA keeps each customer's rows together even when two
                ' customers share the same KANA.
                strSQL &= " ORDER BY M_10_顧客.KANA,M_10_顧客.顧客CD"
            Case en選択TYPE.商品マスタPET美容
                strSQL &= "SELECT 商品CD AS CD,"
                strSQL &= " 商品名 AS 名称,"
                strSQL &= " 略称,"
                strSQL &= " 販売単価 AS 単価 "
                strSQL &= " FROM "
                strSQL &= " M_20_商品 "
                strSQL &= " WHERE "
                strSQL &= "     ISNULL(有効FLG,0)=0 "
                strSQL &= " AND ISNULL(削除済FLG,0)=0 "
                ' The two product kinds differ only in the 商品区分 set: 1, 2, 4 here and 2, 3, 4
                ' below, so kinds 2 and 4 appear in both lists.
                strSQL &= " AND 商品区分 IN(1,2,4)"
                strSQL &= " ORDER BY M_20_商品.商品CD"
            Case en選択TYPE.商品マスタPETホテル
                strSQL &= "SELECT 商品CD AS CD,"
                strSQL &= " 商品名 AS 名称,"
                strSQL &= " 略称,"
                strSQL &= " 販売単価 AS 単価 "
                strSQL &= " FROM "
                strSQL &= " M_20_商品 "
                strSQL &= " WHERE "
                strSQL &= "     ISNULL(有効FLG,0)=0 "
                strSQL &= " AND ISNULL(削除済FLG,0)=0 "
                strSQL &= " AND 商品区分 IN(2,3,4)"
                strSQL &= " ORDER BY M_20_商品.商品CD"

            Case en選択TYPE.担当者マスタ
                strSQL &= "SELECT 担当者CD AS CD,"
                strSQL &= " 担当者名 AS 名称,略称,"
                strSQL &= " 0 AS 単価"
                strSQL &= " FROM "
                strSQL &= " M_09_担当者 "
                strSQL &= " WHERE "
                strSQL &= "     ISNULL(有効FLG,0)=0 "
                strSQL &= " AND ISNULL(削除済FLG,0)=0 "
                strSQL &= " ORDER BY M_09_担当者.担当者CD"

            Case en選択TYPE.アイテムマスタ
                strSQL &= "SELECT ITEMCD AS CD,"
                strSQL &= " 名称,略称,"
                strSQL &= " 0 AS 単価"
                strSQL &= " FROM "
                strSQL &= " M_02_ITEM "
                strSQL &= " WHERE "
                ' The value comes from the ITEM区分 property through a parameter added after the
                ' command is built.
                strSQL &= "     ITEM区分=@ITEM区分"
                strSQL &= " AND 見出区分=0"
                strSQL &= " AND ISNULL(有効FLG,0)=0 "
                strSQL &= " AND ISNULL(削除済FLG,0)=0 "
                ' -1 means no bound, as set in initialize. With both bounds set, BETWEEN includes
                ' both ends.
                If m_Local.int開始CD <> -1 And m_Local.int終了CD <> -1 Then
                    strSQL &= " AND ITEMCD BETWEEN " & m_Local.int開始CD & " AND " & m_Local.int終了CD
                ElseIf m_Local.int開始CD <> -1 Then
                    strSQL &= " AND ITEMCD >= " & m_Local.int開始CD
                ElseIf m_Local.int終了CD <> -1 Then
                    strSQL &= " AND ITEMCD <= " & m_Local.int終了CD
                End If

                strSQL &= " ORDER BY M_02_ITEM.ITEMCD"
        End Select

        ' The connection is opened before the Try, so a failed Open leaves nothing to close;
        ' everything after it is covered by the Finally.
        cn = New SqlClient.SqlConnection(m_Local.strConnectionString)
        cn.Open()
        Try
            cmd = New SqlClient.SqlCommand(strSQL, cn)
            If m_Local.int選択TYPE = en選択TYPE.アイテムマスタ Then
                ' An ITEM区分 that was never set is sent as an empty string.
                cmd.Parameters.AddWithValue("@ITEM区分", If(m_Local.strITEM区分, ""))
            End If
            dr = cmd.ExecuteReader()

            ' Disposing the command here does not affect the reader it already returned.
            cmd.Dispose()

            m_Local.int件数 = 0

            If m_Local.int選択TYPE = en選択TYPE.顧客PETマスタ Then
                Dim int前回顧客CD As Integer = 0
                While (dr.Read())
                    ' Keeps at least two free slots, because one row in this branch can both close
                    ' the previous entry and start a new one at the next index.
                    If m_Local.arrITEM.Length <= m_Local.int件数 + 1 Then
                        ReDim Preserve m_Local.arrITEM(m_Local.arrITEM.Length + 200)
                    End If
                    ' Rows arrive sorted by KANA and then 顧客CD, so each customer's pets are adjacent.
                    ' When the customer code changes, the open entry is closed with ")" and the next
                    ' slot is used. int前回顧客CD = 0 means no earlier row has been read. Example: customer 5
                    ' with pets A and B, then customer 8 with pet C, gives "Name5(A,B)" and
                    ' "Name8(C)".
                    If Not int前回顧客CD = 0 And int前回顧客CD <> dr("顧客CD") Then
                        m_Local.arrITEM(m_Local.int件数).str名称 = m_Local.arrITEM(m_Local.int件数).str名称 & ")"
                        m_Local.int件数 += 1
                    End If
                    If int前回顧客CD = dr("顧客CD") Then
                        m_Local.arrITEM(m_Local.int件数).str名称 = m_Local.arrITEM(m_Local.int件数).str名称 & "," & dr("PET名")
                    Else
                        m_Local.arrITEM(m_Local.int件数).str名称 = dr("顧客名").ToString & "(" & dr("PET名")
                        m_Local.arrITEM(m_Local.int件数).intCD = dr("顧客CD")
                        m_Local.arrITEM(m_Local.int件数).int単価 = 0
                        m_Local.arrITEM(m_Local.int件数).str略称 = dr("顧客名").ToString
                    End If
                    int前回顧客CD = dr("顧客CD")       '前回の顧客コード
                End While
                ' This closes the last open group. With no rows, int前回顧客CD stays 0, so nothing is added
                ' and the count stays 0.
                If int前回顧客CD > 0 Then
                    m_Local.arrITEM(m_Local.int件数).str名称 = m_Local.arrITEM(m_Local.int件数).str名称 & ")"
                    m_Local.int件数 += 1
                End If
            ElseIf m_Local.int選択TYPE = en選択TYPE.PETマスタ Then
                '-----------------------------------------------
                ' 例外処理 ＰＥＴ名を表示するようにする 
                '-----------------------------------------------
                While (dr.Read())
                    ' Adds 200 slots once only one free slot is left.
                    If m_Local.arrITEM.Length <= m_Local.int件数 + 1 Then
                        ReDim Preserve m_Local.arrITEM(m_Local.arrITEM.Length + 200)
                    End If
                    m_Local.arrITEM(m_Local.int件数).intCD = dr("CD")
                    ' The button shows the pet name and type on the first line, and the owner's
                    ' name followed by 様 on the second; the owner's name is not stored separately.
                    m_Local.arrITEM(m_Local.int件数).str名称 = dr("名称").ToString & vbNewLine & dr("顧客名").ToString & "様"
                    m_Local.arrITEM(m_Local.int件数).int単価 = 0
                    m_Local.arrITEM(m_Local.int件数).str略称 = dr("略称").ToString
                    m_Local.int件数 += 1
                End While
            Else
                While (dr.Read())
                    ' Adds 200 slots as soon as the next index would fall outside the array.
                    If m_Local.arrITEM.Length <= m_Local.int件数 Then
                        ReDim Preserve m_Local.arrITEM(m_Local.arrITEM.Length + 200)
                    End If
                    m_Local.arrITEM(m_Local.int件数).intCD = dr("CD")
                    m_Local.arrITEM(m_Local.int件数).str名称 = dr("名称").ToString
                    m_Local.arrITEM(m_Local.int件数).str略称 = dr("略称").ToString
                    ' 単価 is 販売単価 for the product kinds and 0 for every other kind.
                    m_Local.arrITEM(m_Local.int件数).int単価 = dr("単価")
                    m_Local.int件数 += 1
                End While
            End If
            dr.Close()
        Finally
            ' The connection, and with it the reader, is closed even when the query or a read fails.
            cn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Paints one page: button i gets the record at int配列START + i until either the records or the
    ''' 50 buttons run out, and every button after the last filled one is hidden. Example: with 120
    ''' records and start 100, buttons 0 to 19 show records 100 to 119 and buttons 20 to 49 are
    ''' hidden; with 0 records all 50 are hidden.
    ''' </summary>
    Private Sub Set_List(ByVal int配列START As Integer)
        m_Local.intStartPos = int配列START

        Dim int配列Pos As Integer
        Dim i As Integer
        For i = 0 To m_Local.int件数 - 1
            If m_Local.intStartPos + i >= m_Local.int件数 Then Exit For
            int配列Pos = m_Local.intStartPos + i
            ' A page shows at most intBtnMAX records, one per button.
            If i >= m_Local.intBtnMAX Then Exit For
            ' The leading space is added only to the button text; the name kept in arrITEM has
            ' none.
            Call Set_名称(i, m_Local.arrITEM(int配列Pos).intCD, Space(1) & m_Local.arrITEM(int配列Pos).str名称, m_Local.arrITEM(int配列Pos).blnSelected, True)
        Next

        'アイテムのないボタンの削除
        For i = i To m_Local.intBtnMAX - 1
            ' i still holds the index where the first loop stopped, so only the unused buttons are
            ' cleared: Tag becomes 0 and the button is hidden.
            Call Set_名称(i, 0, "", False, False)
        Next
    End Sub
    ''' <summary>
    ''' Writes one button: its text, the record's code into Tag, its visibility and its colour.
    ''' </summary>
    Private Sub Set_名称(ByVal BtnIndex As Integer, ByVal intCD As Integer, ByVal str名称 As String, ByVal Selected As Boolean, ByVal blnVisible As Boolean)

        Dim col As Color = normalColor
        ' Only an item marked selected is shown in clickColor. All others get normalColor.
        If Selected = True Then col = clickColor

        With m_Local.btnITEM(BtnIndex)
            .Text = str名称
            .Tag = intCD
            .Visible = blnVisible
            .BackColor = col
        End With

    End Sub

    ''' <summary>
    ''' Cancels the pick: 確定 and クリア become False and ITEMCD becomes 0, while the name, short name
    ''' and price keep whatever they held.
    ''' </summary>
    Private Sub btn_閉じる_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_閉じる.Click
        m_Local.bln確定 = False
        m_Local.blnクリア = False
        m_Local.int選択CD = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' Steps back one page, never past the first record; on the first page nothing is redrawn.
    ''' Example: a start of 100 goes to 50, and a start below 50 is clamped to 0.
    ''' </summary>
    Private Sub btn_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_L1.Click, btn_L2.Click
        If m_Local.intStartPos > 0 Then
            m_Local.intStartPos -= m_Local.intBtnMAX
            If m_Local.intStartPos < 0 Then m_Local.intStartPos = 0
            Call Set_List(m_Local.intStartPos)
        End If
    End Sub
    ''' <summary>
    ''' Steps forward one page only while a record exists past the current page, and redraws the
    ''' page in either case. Example: with 120 records, a start of 50 moves to 100, and 100 stays
    ''' put because 150 is not below 120.
    ''' </summary>
    Private Sub btn_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_R1.Click, btn_R2.Click
        If (m_Local.intStartPos + m_Local.intBtnMAX) < m_Local.int件数 Then
            m_Local.intStartPos += m_Local.intBtnMAX
        End If
        Call Set_List(m_Local.intStartPos)
    End Sub
    Private Sub btn_ITEM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The last two characters of the button's Name give its index on the page (for example,
        ' "btn_ITEM23" gives 23), and adding intStartPos gives the record's index in arrITEM.
        Dim IDX As Integer = m_clsICF.ValEx(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 2))
        m_Local.int選択CD = m_Local.arrITEM(m_Local.intStartPos + IDX).intCD
        m_Local.str選択名称 = m_Local.arrITEM(m_Local.intStartPos + IDX).str名称
        m_Local.str選択略称 = m_Local.arrITEM(m_Local.intStartPos + IDX).str略称
        m_Local.int選択単価 = m_Local.arrITEM(m_Local.intStartPos + IDX).int単価
        ' 確定 True with クリア False tells the caller that an item was picked.
        m_Local.bln確定 = True
        m_Local.blnクリア = False
        Me.Close()
    End Sub

    Private m_Local As STRUCT_LOCAL
    ''' <summary>
    ''' Supplies SetRegionToLabel and ValEx, used above.
    ''' </summary>
    Private m_clsICF As cls_PelnotraCommonFunction = New cls_PelnotraCommonFunction
    ''' <summary>
    ''' Background for buttons whose record is marked selected; normalColor is used for all others.
    ''' </summary>
    Private clickColor As Color = Color.Aqua
    Private normalColor As Color = Color.Transparent

    ''' <summary>
    ''' initialize runs here, before any property setter, so the -1 code bounds it sets are replaced
    ''' whenever 開始ITEMCD or 終了ITEMCD is set afterwards.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Call m_Local.initialize()

    End Sub

    ''' <summary>
    ''' Signals that the field should be cleared: 確定 and クリア are both True, the code is 0 and both
    ''' names are empty, while ITEM単価 is left as it was.
    ''' </summary>
    Private Sub btn_クリア_Click(sender As Object, e As EventArgs) Handles btn_クリア.Click
        m_Local.bln確定 = True
        m_Local.blnクリア = True
        m_Local.int選択CD = 0
        m_Local.str選択名称 = String.Empty
        m_Local.str選択略称 = String.Empty
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reloads the current kind filtered by the clicked button's Tag, which is passed as the string
    ''' of leading kana characters, then reports the count and shows the first page. Only the
    ''' customer, pet and customer-pet queries use the filter.
    ''' </summary>
    Private Sub btn_行_Click(sender As Object, e As EventArgs) Handles btn_あ行.Click, btn_か行.Click, btn_さ行.Click _
                                                                        , btn_た行.Click, btn_な行.Click, btn_は行.Click _
                                                                        , btn_ま行.Click, btn_や行.Click, btn_ら行.Click _
                                                                        , btn_わ行.Click, btn_全て.Click
        Call Me.Set_Data(CType(sender, Button).Tag)
        ' The count is the number of items after grouping, so in customer-pet mode it counts
        ' customers, not pets.
        Me.lbl_Message.Text = CType(sender, Button).Text & "で表示しています。データ件数は" & m_Local.int件数 & "件です"
        m_Local.intStartPos = 0
        Call Set_List(m_Local.intStartPos)
    End Sub

    ''' <summary>
    ''' Switches to an unfiltered list of pets; clicking it while already in this mode does nothing,
    ''' so the current filter and page stay as they are.
    ''' </summary>
    Private Sub btn_PET_Click(sender As Object, e As EventArgs) Handles btn_PET.Click
        If m_Local.int選択TYPE <> en選択TYPE.PETマスタ Then
            m_Local.int選択TYPE = en選択TYPE.PETマスタ
            Call Me.Set_Data()
            Me.lbl_Message.Text = "ペット名で表示しています。データ件数は" & m_Local.int件数 & "件です"
            m_Local.intStartPos = 0
            Call Set_List(m_Local.intStartPos)
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as btn_PET_Click, but switches to an unfiltered list of customers.
    ''' </summary>
    Private Sub btn_顧客_Click(sender As Object, e As EventArgs) Handles btn_顧客.Click
        If m_Local.int選択TYPE <> en選択TYPE.顧客マスタ Then
            m_Local.int選択TYPE = en選択TYPE.顧客マスタ
            Call Me.Set_Data()
            Me.lbl_Message.Text = "お客様名で表示しています。データ件数は" & m_Local.int件数 & "件です"
            m_Local.intStartPos = 0
            Call Set_List(m_Local.intStartPos)
        End If
    End Sub

    ''' <summary>
    ''' Works the same way, switching to one entry per customer with all of that customer's pet
    ''' names in brackets.
    ''' </summary>
    Private Sub btn_ALL_Click(sender As Object, e As EventArgs) Handles btn_ALL.Click
        If m_Local.int選択TYPE <> en選択TYPE.顧客PETマスタ Then
            m_Local.int選択TYPE = en選択TYPE.顧客PETマスタ
            Call Me.Set_Data()
            Me.lbl_Message.Text = "お客様名＋ペット名＋ペット種類で表示しています。データ件数は" & m_Local.int件数 & "件です"
            m_Local.intStartPos = 0
            Call Set_List(m_Local.intStartPos)
        End If

    End Sub
End Class
