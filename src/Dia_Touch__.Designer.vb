<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dia_Touch選択
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dia_Touch選択))
        Me.btn_R2 = New System.Windows.Forms.Button()
        Me.btn_R1 = New System.Windows.Forms.Button()
        Me.btn_L1 = New System.Windows.Forms.Button()
        Me.btn_L2 = New System.Windows.Forms.Button()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.btn_閉じる = New System.Windows.Forms.Button()
        Me.pnl_BtnItem = New GrapeCity.Win.Input.Container()
        Me.btn_クリア = New System.Windows.Forms.Button()
        Me.btn_あ行 = New System.Windows.Forms.Button()
        Me.btn_な行 = New System.Windows.Forms.Button()
        Me.btn_た行 = New System.Windows.Forms.Button()
        Me.btn_さ行 = New System.Windows.Forms.Button()
        Me.btn_か行 = New System.Windows.Forms.Button()
        Me.btn_全て = New System.Windows.Forms.Button()
        Me.btn_は行 = New System.Windows.Forms.Button()
        Me.btn_わ行 = New System.Windows.Forms.Button()
        Me.btn_ら行 = New System.Windows.Forms.Button()
        Me.btn_や行 = New System.Windows.Forms.Button()
        Me.btn_ま行 = New System.Windows.Forms.Button()
        Me.btn_顧客 = New System.Windows.Forms.Button()
        Me.btn_PET = New System.Windows.Forms.Button()
        Me.btn_ALL = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn_R2
        '
        Me.btn_R2.BackgroundImage = CType(resources.GetObject("btn_R2.BackgroundImage"), System.Drawing.Image)
        Me.btn_R2.Location = New System.Drawing.Point(888, 46)
        Me.btn_R2.Name = "btn_R2"
        Me.btn_R2.Size = New System.Drawing.Size(53, 57)
        Me.btn_R2.TabIndex = 10
        Me.btn_R2.UseVisualStyleBackColor = True
        '
        'btn_R1
        '
        Me.btn_R1.Image = CType(resources.GetObject("btn_R1.Image"), System.Drawing.Image)
        Me.btn_R1.Location = New System.Drawing.Point(66, 44)
        Me.btn_R1.Name = "btn_R1"
        Me.btn_R1.Size = New System.Drawing.Size(53, 61)
        Me.btn_R1.TabIndex = 11
        Me.btn_R1.UseVisualStyleBackColor = True
        '
        'btn_L1
        '
        Me.btn_L1.BackgroundImage = CType(resources.GetObject("btn_L1.BackgroundImage"), System.Drawing.Image)
        Me.btn_L1.Location = New System.Drawing.Point(9, 44)
        Me.btn_L1.Name = "btn_L1"
        Me.btn_L1.Size = New System.Drawing.Size(53, 61)
        Me.btn_L1.TabIndex = 12
        Me.btn_L1.UseVisualStyleBackColor = True
        '
        'btn_L2
        '
        Me.btn_L2.BackgroundImage = CType(resources.GetObject("btn_L2.BackgroundImage"), System.Drawing.Image)
        Me.btn_L2.Location = New System.Drawing.Point(829, 44)
        Me.btn_L2.Name = "btn_L2"
        Me.btn_L2.Size = New System.Drawing.Size(53, 61)
        Me.btn_L2.TabIndex = 13
        Me.btn_L2.UseVisualStyleBackColor = True
        '
        'lbl_Message
        '
        Me.lbl_Message.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Message.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_Message.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Message.Location = New System.Drawing.Point(0, -4)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(963, 32)
        Me.lbl_Message.TabIndex = 34
        Me.lbl_Message.Text = "メッセージを表示"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_閉じる
        '
        Me.btn_閉じる.BackColor = System.Drawing.Color.White
        Me.btn_閉じる.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_閉じる.Image = CType(resources.GetObject("btn_閉じる.Image"), System.Drawing.Image)
        Me.btn_閉じる.Location = New System.Drawing.Point(869, 807)
        Me.btn_閉じる.Name = "btn_閉じる"
        Me.btn_閉じる.Size = New System.Drawing.Size(190, 50)
        Me.btn_閉じる.TabIndex = 37
        Me.btn_閉じる.UseVisualStyleBackColor = False
        '
        'pnl_BtnItem
        '
        Me.pnl_BtnItem.BackColor = System.Drawing.Color.Transparent
        Me.pnl_BtnItem.Location = New System.Drawing.Point(3, 111)
        Me.pnl_BtnItem.Name = "pnl_BtnItem"
        Me.pnl_BtnItem.Size = New System.Drawing.Size(862, 746)
        Me.pnl_BtnItem.TabIndex = 38
        '
        'btn_クリア
        '
        Me.btn_クリア.BackColor = System.Drawing.Color.White
        Me.btn_クリア.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_クリア.Image = CType(resources.GetObject("btn_クリア.Image"), System.Drawing.Image)
        Me.btn_クリア.Location = New System.Drawing.Point(869, 649)
        Me.btn_クリア.Name = "btn_クリア"
        Me.btn_クリア.Size = New System.Drawing.Size(190, 50)
        Me.btn_クリア.TabIndex = 39
        Me.btn_クリア.UseVisualStyleBackColor = False
        '
        'btn_あ行
        '
        Me.btn_あ行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_あ行.Location = New System.Drawing.Point(186, 46)
        Me.btn_あ行.Name = "btn_あ行"
        Me.btn_あ行.Size = New System.Drawing.Size(64, 57)
        Me.btn_あ行.TabIndex = 40
        Me.btn_あ行.Tag = "ｱｲｳｴｵ"
        Me.btn_あ行.Text = "あ行"
        Me.btn_あ行.UseVisualStyleBackColor = True
        Me.btn_あ行.Visible = False
        '
        'btn_な行
        '
        Me.btn_な行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_な行.Location = New System.Drawing.Point(438, 46)
        Me.btn_な行.Name = "btn_な行"
        Me.btn_な行.Size = New System.Drawing.Size(64, 57)
        Me.btn_な行.TabIndex = 41
        Me.btn_な行.Tag = "ﾅﾆﾇﾈﾉ"
        Me.btn_な行.Text = "な行"
        Me.btn_な行.UseVisualStyleBackColor = True
        Me.btn_な行.Visible = False
        '
        'btn_た行
        '
        Me.btn_た行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_た行.Location = New System.Drawing.Point(375, 46)
        Me.btn_た行.Name = "btn_た行"
        Me.btn_た行.Size = New System.Drawing.Size(64, 57)
        Me.btn_た行.TabIndex = 42
        Me.btn_た行.Tag = "ﾀﾁﾂﾃﾄ"
        Me.btn_た行.Text = "た行"
        Me.btn_た行.UseVisualStyleBackColor = True
        Me.btn_た行.Visible = False
        '
        'btn_さ行
        '
        Me.btn_さ行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_さ行.Location = New System.Drawing.Point(312, 46)
        Me.btn_さ行.Name = "btn_さ行"
        Me.btn_さ行.Size = New System.Drawing.Size(64, 57)
        Me.btn_さ行.TabIndex = 43
        Me.btn_さ行.Tag = "ｻｼｽｾｿ"
        Me.btn_さ行.Text = "さ行"
        Me.btn_さ行.UseVisualStyleBackColor = True
        Me.btn_さ行.Visible = False
        '
        'btn_か行
        '
        Me.btn_か行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_か行.Location = New System.Drawing.Point(249, 46)
        Me.btn_か行.Name = "btn_か行"
        Me.btn_か行.Size = New System.Drawing.Size(64, 57)
        Me.btn_か行.TabIndex = 44
        Me.btn_か行.Tag = "ｶｷｸｹｺ"
        Me.btn_か行.Text = "か行"
        Me.btn_か行.UseVisualStyleBackColor = True
        Me.btn_か行.Visible = False
        '
        'btn_全て
        '
        Me.btn_全て.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_全て.Location = New System.Drawing.Point(123, 46)
        Me.btn_全て.Name = "btn_全て"
        Me.btn_全て.Size = New System.Drawing.Size(64, 57)
        Me.btn_全て.TabIndex = 45
        Me.btn_全て.Tag = ""
        Me.btn_全て.Text = "全て"
        Me.btn_全て.UseVisualStyleBackColor = True
        Me.btn_全て.Visible = False
        '
        'btn_は行
        '
        Me.btn_は行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_は行.Location = New System.Drawing.Point(501, 46)
        Me.btn_は行.Name = "btn_は行"
        Me.btn_は行.Size = New System.Drawing.Size(64, 57)
        Me.btn_は行.TabIndex = 42
        Me.btn_は行.Tag = "ﾊﾋﾌﾍﾎ"
        Me.btn_は行.Text = "は行"
        Me.btn_は行.UseVisualStyleBackColor = True
        Me.btn_は行.Visible = False
        '
        'btn_わ行
        '
        Me.btn_わ行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_わ行.Location = New System.Drawing.Point(755, 46)
        Me.btn_わ行.Name = "btn_わ行"
        Me.btn_わ行.Size = New System.Drawing.Size(64, 57)
        Me.btn_わ行.TabIndex = 46
        Me.btn_わ行.Tag = "ﾜｦﾝ"
        Me.btn_わ行.Text = "わ行"
        Me.btn_わ行.UseVisualStyleBackColor = True
        Me.btn_わ行.Visible = False
        '
        'btn_ら行
        '
        Me.btn_ら行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_ら行.Location = New System.Drawing.Point(691, 46)
        Me.btn_ら行.Name = "btn_ら行"
        Me.btn_ら行.Size = New System.Drawing.Size(64, 57)
        Me.btn_ら行.TabIndex = 47
        Me.btn_ら行.Tag = "ﾗﾘﾙﾚﾛ"
        Me.btn_ら行.Text = "ら行"
        Me.btn_ら行.UseVisualStyleBackColor = True
        Me.btn_ら行.Visible = False
        '
        'btn_や行
        '
        Me.btn_や行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_や行.Location = New System.Drawing.Point(627, 46)
        Me.btn_や行.Name = "btn_や行"
        Me.btn_や行.Size = New System.Drawing.Size(64, 57)
        Me.btn_や行.TabIndex = 48
        Me.btn_や行.Tag = "ﾔﾕﾖ"
        Me.btn_や行.Text = "や行"
        Me.btn_や行.UseVisualStyleBackColor = True
        Me.btn_や行.Visible = False
        '
        'btn_ま行
        '
        Me.btn_ま行.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_ま行.Location = New System.Drawing.Point(564, 46)
        Me.btn_ま行.Name = "btn_ま行"
        Me.btn_ま行.Size = New System.Drawing.Size(64, 57)
        Me.btn_ま行.TabIndex = 49
        Me.btn_ま行.Tag = "ﾏﾐﾑﾒﾓ"
        Me.btn_ま行.Text = "ま行"
        Me.btn_ま行.UseVisualStyleBackColor = True
        Me.btn_ま行.Visible = False
        '
        'btn_顧客
        '
        Me.btn_顧客.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_顧客.Location = New System.Drawing.Point(871, 111)
        Me.btn_顧客.Name = "btn_顧客"
        Me.btn_顧客.Size = New System.Drawing.Size(188, 57)
        Me.btn_顧客.TabIndex = 46
        Me.btn_顧客.Tag = ""
        Me.btn_顧客.Text = "顧客名で表示"
        Me.btn_顧客.UseVisualStyleBackColor = True
        Me.btn_顧客.Visible = False
        '
        'btn_PET
        '
        Me.btn_PET.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_PET.Location = New System.Drawing.Point(871, 174)
        Me.btn_PET.Name = "btn_PET"
        Me.btn_PET.Size = New System.Drawing.Size(188, 57)
        Me.btn_PET.TabIndex = 50
        Me.btn_PET.Tag = ""
        Me.btn_PET.Text = "ペット名で表示"
        Me.btn_PET.UseVisualStyleBackColor = True
        Me.btn_PET.Visible = False
        '
        'btn_ALL
        '
        Me.btn_ALL.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_ALL.Location = New System.Drawing.Point(871, 237)
        Me.btn_ALL.Name = "btn_ALL"
        Me.btn_ALL.Size = New System.Drawing.Size(188, 57)
        Me.btn_ALL.TabIndex = 51
        Me.btn_ALL.Tag = ""
        Me.btn_ALL.Text = "顧客名・ペット名で表示"
        Me.btn_ALL.UseVisualStyleBackColor = True
        Me.btn_ALL.Visible = False
        '
        'Dia_Touch選択
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1065, 859)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_ALL)
        Me.Controls.Add(Me.btn_PET)
        Me.Controls.Add(Me.btn_顧客)
        Me.Controls.Add(Me.btn_わ行)
        Me.Controls.Add(Me.btn_は行)
        Me.Controls.Add(Me.btn_ま行)
        Me.Controls.Add(Me.btn_や行)
        Me.Controls.Add(Me.btn_ら行)
        Me.Controls.Add(Me.btn_全て)
        Me.Controls.Add(Me.btn_か行)
        Me.Controls.Add(Me.btn_さ行)
        Me.Controls.Add(Me.btn_た行)
        Me.Controls.Add(Me.btn_な行)
        Me.Controls.Add(Me.btn_あ行)
        Me.Controls.Add(Me.btn_クリア)
        Me.Controls.Add(Me.pnl_BtnItem)
        Me.Controls.Add(Me.btn_閉じる)
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.btn_L2)
        Me.Controls.Add(Me.btn_L1)
        Me.Controls.Add(Me.btn_R1)
        Me.Controls.Add(Me.btn_R2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "Dia_Touch選択"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "タッチ検索"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_R2 As System.Windows.Forms.Button
    Friend WithEvents btn_R1 As System.Windows.Forms.Button
    Friend WithEvents btn_L1 As System.Windows.Forms.Button
    Friend WithEvents btn_L2 As System.Windows.Forms.Button
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents btn_閉じる As System.Windows.Forms.Button
    Friend WithEvents pnl_BtnItem As GrapeCity.Win.Input.Container
    Friend WithEvents btn_クリア As System.Windows.Forms.Button
    Friend WithEvents btn_あ行 As System.Windows.Forms.Button
    Friend WithEvents btn_な行 As System.Windows.Forms.Button
    Friend WithEvents btn_た行 As System.Windows.Forms.Button
    Friend WithEvents btn_さ行 As System.Windows.Forms.Button
    Friend WithEvents btn_か行 As System.Windows.Forms.Button
    Friend WithEvents btn_全て As System.Windows.Forms.Button
    Friend WithEvents btn_は行 As System.Windows.Forms.Button
    Friend WithEvents btn_わ行 As System.Windows.Forms.Button
    Friend WithEvents btn_ら行 As System.Windows.Forms.Button
    Friend WithEvents btn_や行 As System.Windows.Forms.Button
    Friend WithEvents btn_ま行 As System.Windows.Forms.Button
    Friend WithEvents btn_顧客 As System.Windows.Forms.Button
    Friend WithEvents btn_PET As System.Windows.Forms.Button
    Friend WithEvents btn_ALL As System.Windows.Forms.Button
End Class
