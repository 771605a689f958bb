<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dia_担当者検索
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dia_担当者検索))
        Me.dgv_一覧 = New System.Windows.Forms.DataGridView
        Me.コード = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.略称 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.区分 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.有効 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbl_登録件数 = New System.Windows.Forms.Label
        Me.btn_閉じる = New System.Windows.Forms.Button
        Me.btn_選択 = New System.Windows.Forms.Button
        Me.lbl_Message = New System.Windows.Forms.Label
        CType(Me.dgv_一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv_一覧
        '
        Me.dgv_一覧.AllowUserToAddRows = False
        Me.dgv_一覧.AllowUserToDeleteRows = False
        Me.dgv_一覧.AllowUserToResizeColumns = False
        Me.dgv_一覧.AllowUserToResizeRows = False
        Me.dgv_一覧.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgv_一覧.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_一覧.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_一覧.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv_一覧.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.コード, Me.氏名, Me.略称, Me.区分, Me.有効})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_一覧.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgv_一覧.EnableHeadersVisualStyles = False
        Me.dgv_一覧.Location = New System.Drawing.Point(12, 57)
        Me.dgv_一覧.MultiSelect = False
        Me.dgv_一覧.Name = "dgv_一覧"
        Me.dgv_一覧.ReadOnly = True
        Me.dgv_一覧.RowHeadersVisible = False
        Me.dgv_一覧.RowTemplate.Height = 21
        Me.dgv_一覧.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_一覧.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_一覧.Size = New System.Drawing.Size(686, 437)
        Me.dgv_一覧.TabIndex = 0
        '
        'コード
        '
        Me.コード.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.コード.DefaultCellStyle = DataGridViewCellStyle3
        Me.コード.HeaderText = "コード"
        Me.コード.Name = "コード"
        Me.コード.ReadOnly = True
        Me.コード.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.コード.Width = 80
        '
        '氏名
        '
        Me.氏名.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.氏名.DefaultCellStyle = DataGridViewCellStyle5
        Me.氏名.HeaderText = "氏名"
        Me.氏名.Name = "氏名"
        Me.氏名.ReadOnly = True
        Me.氏名.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.氏名.Width = 200
        '
        '略称
        '
        Me.略称.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.略称.DefaultCellStyle = DataGridViewCellStyle6
        Me.略称.HeaderText = "略称"
        Me.略称.Name = "略称"
        Me.略称.ReadOnly = True
        Me.略称.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        '区分
        '
        Me.区分.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.区分.DefaultCellStyle = DataGridViewCellStyle7
        Me.区分.HeaderText = "区分"
        Me.区分.Name = "区分"
        Me.区分.ReadOnly = True
        Me.区分.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.区分.Width = 200
        '
        '有効
        '
        Me.有効.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.有効.DefaultCellStyle = DataGridViewCellStyle8
        Me.有効.HeaderText = "有効"
        Me.有効.Name = "有効"
        Me.有効.ReadOnly = True
        Me.有効.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.有効.Width = 80
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.lbl_登録件数)
        Me.Panel1.Controls.Add(Me.btn_閉じる)
        Me.Panel1.Controls.Add(Me.btn_選択)
        Me.Panel1.Location = New System.Drawing.Point(704, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 507)
        Me.Panel1.TabIndex = 32
        '
        'lbl_登録件数
        '
        Me.lbl_登録件数.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_登録件数.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl_登録件数.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_登録件数.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_登録件数.Location = New System.Drawing.Point(6, 10)
        Me.lbl_登録件数.Name = "lbl_登録件数"
        Me.lbl_登録件数.Size = New System.Drawing.Size(186, 32)
        Me.lbl_登録件数.TabIndex = 34
        Me.lbl_登録件数.Text = "登録件数　XX0　件"
        Me.lbl_登録件数.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_閉じる
        '
        Me.btn_閉じる.Font = New System.Drawing.Font("HGP創英ﾌﾟﾚｾﾞﾝｽEB", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_閉じる.Image = CType(resources.GetObject("btn_閉じる.Image"), System.Drawing.Image)
        Me.btn_閉じる.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_閉じる.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_閉じる.Location = New System.Drawing.Point(9, 452)
        Me.btn_閉じる.Name = "btn_閉じる"
        Me.btn_閉じる.Size = New System.Drawing.Size(190, 50)
        Me.btn_閉じる.TabIndex = 2
        Me.btn_閉じる.UseVisualStyleBackColor = True
        '
        'btn_選択
        '
        Me.btn_選択.Font = New System.Drawing.Font("HGP創英ﾌﾟﾚｾﾞﾝｽEB", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_選択.Image = CType(resources.GetObject("btn_選択.Image"), System.Drawing.Image)
        Me.btn_選択.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_選択.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_選択.Location = New System.Drawing.Point(7, 58)
        Me.btn_選択.Name = "btn_選択"
        Me.btn_選択.Size = New System.Drawing.Size(190, 50)
        Me.btn_選択.TabIndex = 1
        Me.btn_選択.UseVisualStyleBackColor = True
        '
        'lbl_Message
        '
        Me.lbl_Message.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Message.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_Message.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Message.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(686, 32)
        Me.lbl_Message.TabIndex = 33
        Me.lbl_Message.Text = "メッセージを表示"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Dia_担当者検索
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 506)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgv_一覧)
        Me.KeyPreview = True
        Me.Name = "Dia_担当者検索"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "担当者マスタ検索"
        Me.TopMost = True
        CType(Me.dgv_一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv_一覧 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn_閉じる As System.Windows.Forms.Button
    Friend WithEvents btn_選択 As System.Windows.Forms.Button
    Friend WithEvents lbl_登録件数 As System.Windows.Forms.Label
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents コード As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 略称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 区分 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 有効 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
