' A picker dialog that lists the staff records of one company and hands the chosen record back to
' its caller. Before showing the form, the caller sets the company code, connection string, title
' and validity filter through write-only properties. Load clears the grid and then fills it from
' the database. Choosing a row (F1, Enter, double-click or the select button) stores its code and
' name and sets the confirmed flag. Closing (F12, Escape or the close button) resets those values,
' and the caller reads them through the read-only properties once the form has closed.
Option Explicit On

Public Class Dia_担当者検索

#Region " フォームの変数 "

    ' 共通関数クラス
    Private m_clsICF As New cls_PelnotraCommonFunction

    ''' <summary>
    ''' Shared by all handlers: it carries the caller's inputs into Set_List and the selection
    ''' result back out through the read-only properties.
    ''' </summary>
    Private m_Local As STRUCT_LOCAL
    Private Structure STRUCT_LOCAL
        Dim int会社CD As Integer
        Dim strConnectionString As String
        Dim strAppTitle As String
        Dim int有効区分 As Integer
        Dim lng担当者CD As Long
        Dim str担当者名 As String
        Dim intTabMode As Integer
        Dim bln確定 As Boolean
    End Structure

    Public WriteOnly Property 会社CD() As Integer
        Set(ByVal Value As Integer)
            m_Local.int会社CD = Value
        End Set
    End Property

    Public WriteOnly Property ConnectionString() As String
        Set(ByVal Value As String)
            m_Local.strConnectionString = Value
        End Set
    End Property

    Public WriteOnly Property AppTitle() As String
        Set(ByVal Value As String)
            m_Local.strAppTitle = Value
        End Set
    End Property

    Public WriteOnly Property 有効区分() As Integer
        Set(ByVal Value As Integer)
            m_Local.int有効区分 = Value
        End Set
    End Property

    Public ReadOnly Property 担当者CD() As Long
        Get
            担当者CD = m_Local.lng担当者CD
        End Get
    End Property

    Public ReadOnly Property 担当者名() As String
        Get
            担当者名 = m_Local.str担当者名
        End Get
    End Property

    Public ReadOnly Property 確定() As Boolean
        Get
            確定 = m_Local.bln確定
        End Get
    End Property

#End Region

#Region " フォームの初期化 "

    Public Sub New()
        InitializeComponent()

        m_Local.int会社CD = 0
        m_Local.strAppTitle = ""
        ' With the default of 1, only rows whose 有効FLG is 0 are listed unless the caller sets
        ' another value.
        m_Local.int有効区分 = 1
        m_Local.lng担当者CD = 0
        m_Local.str担当者名 = ""
        m_Local.bln確定 = False

    End Sub

    Private Sub Init_Form()
        Call m_clsICF.SetRegionToLabel(lbl_Message)
        lbl_Message.Text = "担当者を選択して、【選択(F1)】ボタンをクリックしてください"

        dgv_一覧.Rows.Clear()
        dgv_一覧.ClearSelection()
    End Sub

    ''' <summary>
    ''' Builds a single query whose LEFT JOIN to M_02_ITEM (ITEM区分 CRM_TANTO) supplies each staff
    ''' member's category name. Staff with no matching category are still listed, with an empty
    ''' category column.
    ''' </summary>
    Private Sub Set_List()

        '担当者一覧を取得

        Dim LResult() As String = New String(4) {}
        Dim L有効FLG As Double

        Dim strSQL As String

        strSQL = "SELECT tbl担当者.* , tbl名称.*  FROM" & _
                 "   (SELECT 担当者CD, 担当者名, 略称, 担当者区分,有効FLG" & _
                 "    FROM M_09_担当者" & _
                 "    WHERE 会社CD = " & m_Local.int会社CD
        ' Only the value 1 adds the validity filter; any other value lists valid and invalid staff
        ' alike.
        If m_Local.int有効区分 = 1 Then
            strSQL = strSQL & "    AND 有効FLG = 0 "
        End If

        ' A null 削除済FLG is treated as 0, so such rows count as not deleted.
        strSQL = strSQL & "    AND ISNULL(削除済FLG, 0) = 0   ) AS tbl担当者 "

        strSQL = strSQL & " LEFT JOIN" & _
                 "   (SELECT 名称 AS 担当者区分名 , ITEMCD AS 担当者区分" & _
                 "    FROM M_02_ITEM" & _
                 "    WHERE ITEM区分 = 'CRM_TANTO' AND 見出区分 = 0 " & _
                 "    AND IsNull(削除済FLG,0) = 0 " & _
                 "  ) AS tbl名称" & _
                 "  ON tbl担当者.担当者区分 = tbl名称.担当者区分" & _
                 "  ORDER BY tbl担当者.担当者CD;"

        Dim objCnct As New SqlClient.SqlConnection(m_Local.strConnectionString)
        Dim objCmm As SqlClient.SqlCommand
        Dim objReader As SqlClient.SqlDataReader

        objCnct.Open()

        Try
            objCmm = New SqlClient.SqlCommand(strSQL, objCnct)
            objReader = objCmm.ExecuteReader()
            objCmm.Dispose()

            dgv_一覧.Rows.Clear()

            Do While objReader.Read()

                LResult(0) = objReader("担当者CD").ToString
                LResult(1) = objReader("担当者名").ToString
                LResult(2) = objReader("略称").ToString
                LResult(3) = objReader("担当者区分名").ToString
                LResult(4) = objReader("有効FLG").ToString

                ' Val turns the text into a number. A value of 0 shows ◎, 1 shows ×, and anything
                ' else shows blank. Empty text gives Val 0 and therefore shows ◎.
                L有効FLG = Val(LResult(4))
                If L有効FLG = 0 Then
                    LResult(4) = "◎"
                ElseIf L有効FLG = 1 Then
                    LResult(4) = "×"
                Else
                    LResult(4) = ""
                End If

                ' The column order matters: btnFunction_Click reads the code from column 0 and the
                ' name from column 1.
                dgv_一覧.Rows.Add(LResult(0), LResult(1), LResult(2), LResult(3), LResult(4))
            Loop

            objReader.Close()
        Finally
            objCnct.Close()
        End Try

        dgv_一覧.ClearSelection()

        lbl_登録件数.Text = String.Format("登録件数　{0,3:##0}　件", dgv_一覧.RowCount)

        If dgv_一覧.RowCount > 0 Then
            dgv_一覧.Rows(0).Selected = True
        End If

    End Sub

#End Region

    Private Sub Dia_担当者検索_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                btn_選択.PerformClick()
            Case Keys.F12
                btn_閉じる.PerformClick()
            Case Keys.Escape
                btn_閉じる.PerformClick()
        End Select
    End Sub

    Private Sub Dia_担当者検索_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Init_Form()
        Call Set_List()
    End Sub

    ''' <summary>
    ''' Dispatches on the sender's Name. Selecting requires a current cell that is also highlighted,
    ''' because ClearSelection can leave a current cell that is not selected.
    ''' </summary>
    Private Sub btnFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_選択.Click, btn_閉じる.Click
        Dim LRow As Integer

        Select Case sender.name
            Case "btn_選択"
                If dgv_一覧.CurrentCell IsNot Nothing AndAlso dgv_一覧.CurrentCell.Selected Then

                    LRow = dgv_一覧.CurrentCell.RowIndex

                    ' The grid holds text, so Val then CLng turns the code back into a Long; for
                    ' example, "15" becomes 15.
                    m_Local.lng担当者CD = CLng(Val(dgv_一覧.Item(0, LRow).Value))
                    m_Local.str担当者名 = CStr(dgv_一覧.Item(1, LRow).Value)
                    m_Local.bln確定 = True

                    Me.Close()
                Else
                    MessageBox.Show("有効な行が選択されていません。", "確認 - " & m_Local.strAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            ' Resets the results so that a caller reading after close sees 確定 False, code 0 and an
            ' empty name.
            Case "btn_閉じる"
                m_Local.lng担当者CD = 0
                m_Local.str担当者名 = ""
                m_Local.bln確定 = False

                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Goes through the select button, which uses the current cell rather than e. The row is
    ''' therefore chosen only if it is current and selected.
    ''' </summary>
    Private Sub dgv_一覧_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_一覧.CellDoubleClick
        Call btn_選択.PerformClick()
    End Sub

    ''' <summary>
    ''' Enter in the grid acts as selection; all other keys fall through to the grid's default
    ''' handling.
    ''' </summary>
    Private Sub dgv_一覧_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_一覧.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Call btn_選択.PerformClick()
            Case Else
                '   なにもしない
        End Select
    End Sub
End Class
