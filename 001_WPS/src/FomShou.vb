' Lets the user set up a login entry, made of a login name, a second text value and a set of sheet
' numbers, by ticking sheets in a grid. On load, the grid is filled from the entries in
' M_Sub.SheetVisbleOriBook_Fri, and the .txt files in a Documents subfolder are listed. Column 3
' holds a per-row checkbox, and its header acts as a select-all box that is drawn in CellPainting
' and toggled in CellContentClick. Saving writes the entry into the form's own dictionary, keyed
' by login name.
Imports System.IO
Public Class FomShou
    ''' <summary>
    ''' Maps login name to "text|sheetNos", for example "abc|1,3". Saving the same login name again
    ''' overwrites the earlier value.
    ''' </summary>
    Dim UserLoginSheetVis_This As New Dictionary(Of String, String)
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Only the header cell of the user-visible column is custom drawn. Its content is skipped
        ' so the hand-drawn box replaces it.
        If e.ColumnIndex = 3 AndAlso e.RowIndex = -1 Then

            e.Paint(e.ClipBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)

            Dim newRectangle As Rectangle = New Rectangle(e.CellBounds.Left + 27, e.CellBounds.Top + 9, 18, 18)
            ControlPaint.DrawCheckBox(e.Graphics, newRectangle, ButtonState.Normal)

            ' The box shows checked only when every non-new row is ticked. An empty grid leaves b
            ' True, so the box shows checked.
            Dim b As Boolean = True
            For Each row As DataGridViewRow In DataGridView1.Rows
                If row.IsNewRow Then
                    Continue For
                End If
                If Not Convert.ToBoolean(row.Cells(3).Value) Then
                    b = False
                    Exit For
                End If
            Next
            If b Then
                ControlPaint.DrawCheckBox(e.Graphics, newRectangle, ButtonState.Checked)
            End If
            e.Handled = True
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        '判断点击列是用户可见列且点击行是列头
        If e.ColumnIndex = 3 AndAlso e.RowIndex = -1 Then

            Dim isChecked As Boolean = False
            ' A header click ticks all rows unless all are already ticked, in which case it
            ' unticks them all.
            isChecked = Not DataGridView1.Rows.Cast(Of DataGridViewRow)().All(Function(r) r.Cells(3).FormattedValue.ToString = "True")
            For Each row As DataGridViewRow In DataGridView1.Rows

                If row.IsNewRow Then '新建行跳过
                    Continue For
                Else
                    row.Cells(3).Value = isChecked
                End If
            Next
        End If
        ' This also runs after a header click. It refreshes the label for the current row as
        ' "current state→user choice".
        If e.ColumnIndex = 3 Then

            Dim gridRowHandle As DataGridViewRow = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
            If gridRowHandle.IsNewRow Then '新建行跳过

            Else
                lblMySheetVisible.Text = gridRowHandle.Cells(2).Value & "→" & gridRowHandle.Cells(3).Value
            End If


        End If



    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lf As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Packaged_files\login_form\"
        ' The folder must exist, or GetFiles throws.
        Dim log_forms As String() = Directory.GetFiles(lf, "*.txt", SearchOption.TopDirectoryOnly).ToArray
        Dim iList As Integer = 0
        Dim crb As Integer = -1
        For Each log_form In log_forms
            ' The file whose name contains the file name in FrmMain.rtbox1 is preselected. If
            ' several match, the last one wins.
            If Path.GetFileName(log_form).Contains(Path.GetFileName(FrmMain.rtbox1.Text)) Then
                crb = iList
            End If
            ' Items are shown relative to the folder, so only the file name remains.
            ListBox1.Items.Add(log_form.Replace(lf, ""))
            iList += 1
        Next
        If iList > 0 AndAlso crb >= 0 Then
            ListBox1.SelectedIndex = crb
        End If

        Dim guid As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        guid.HeaderText = "序号"
        guid.Name = "No"
        guid.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        guid.Width = 80
        Me.DataGridView1.Columns.Add(guid)
        '可以按名称排序
        Dim guid2 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        guid2.HeaderText = "工作表名称"
        guid2.Name = "SheetName"
        guid2.Width = 200
        guid2.SortMode = DataGridViewColumnSortMode.Automatic
        guid2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DataGridView1.Columns.Add(guid2)
        Dim guid3 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
        guid3.HeaderText = "当前可见状态"
        guid3.Width = 70
        guid3.SortMode = DataGridViewColumnSortMode.Automatic
        guid3.Name = "DefVisible"
        Me.DataGridView1.Columns.Add(guid3)
        Dim guid4 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        guid4.ToolTipText = "用户可见"
        guid4.Name = "UserVisible"
        guid4.SortMode = DataGridViewColumnSortMode.Automatic
        guid4.Width = 70
        Me.DataGridView1.Columns.Add(guid4)

        ' i counts only the rows added, so Rows(i) is the row just appended.
        Dim i As Integer = 0
        For Each te In M_Sub.SheetVisbleOriBook_Fri
            Dim ar As String() = te.Split("\")
            If ar.Length > 1 Then

                ' Each entry splits on "\" into number, state and sheet name. A state of "-1"
                ' shows as visible, anything else as not visible, and every sheet starts ticked.
                Me.DataGridView1.Rows.Add(ar(0), ar(2), IIf(ar(1) = "-1", "可见", "不可见"), True)
                DataGridView1.Rows(i).Height = 20
                i += 1
            End If
        Next

        For Each columnHC As DataGridViewColumn In DataGridView1.Columns

            columnHC.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

    End Sub

    Private Sub TxtLoginName_TextChanged(sender As Object, e As EventArgs) Handles TxtLoginName.TextChanged
        '控制输入字符长度
        If Len(TxtLoginName.Text) > 500 Then

            TxtLoginName.Text = Strings.Left(TxtLoginName.Text, 500)

        End If
    End Sub

    Private Sub TxtLoginName_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtLoginName.MouseMove
        ' Hovering over the box gives it focus without a click.
        TxtLoginName.Focus()
    End Sub

    Private Sub TxtUser_TextChanged(sender As Object, e As EventArgs) Handles TxtUser.TextChanged
        '控制输入字符长度
        If Len(TxtUser.Text) > 15 Then

            TxtUser.Text = Strings.Left(TxtUser.Text, 15)

        End If
    End Sub

    Private Sub TxtUser_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtUser.MouseMove
        TxtUser.Focus()
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.CurrentCell IsNot Nothing Then
            Dim gridRowHandle As DataGridViewRow = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
            If gridRowHandle.IsNewRow Then '新建行跳过

            Else
                lblMySheetNo.Text = gridRowHandle.Cells(0).Value
                lblMySheetVisible.Text = gridRowHandle.Cells(2).Value & "→" & gridRowHandle.Cells(3).Value
            End If
        Else

        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        '保存用户输入的登录用户名、密码和可见工作表
        Dim LoginName As String = TxtLoginName.Text.Trim.Replace("|", "").Replace(" ", "")
        If Len(LoginName) = 0 Then
            TxtLoginName.Focus()
            MsgBox("在这里填入一个登录用户名(不可以有空格和竖号|)", MsgBoxStyle.Exclamation, "注意")
            Exit Sub
        End If

        Dim User As String = TxtUser.Text.Trim.Replace("|", "").Replace(" ", "")
        If Len(User) = 0 Then
            TxtUser.Focus()
            MsgBox("在这里填入登录用户" & LoginName & "的密码(不可以有空格和竖号|)", MsgBoxStyle.Exclamation, "注意")
            Exit Sub
        End If

        Dim sheetNo As String = ""
        Dim shnoN As Integer = 0
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.IsNewRow Then
                Continue For
            End If

            ' Sheet numbers from column 0 of ticked rows are joined in grid order. For example,
            ' ticked rows 1 and 3 give "1,3,", and the trailing comma is trimmed below.
            If row.Cells(3).Value = True Then

                sheetNo += row.Cells(0).Value & ","
                shnoN += 1

            End If


        Next
        ' An entry with no visible sheet is refused and nothing is stored.
        If shnoN = 0 Then
            MsgBox("至少要设置一个可见工作表吧，因此，不能保存该用户的登录名和密码等信息！", MsgBoxStyle.Exclamation, "注意")
            Exit Sub
        End If
        UserLoginSheetVis_This.Item(LoginName) = User & "|" & sheetNo.Trim(",")


        MsgBox("用户信息已存：" & vbCrLf & UserLoginSheetVis_This.Item(LoginName), MsgBoxStyle.Information, LoginName)


    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Resets each user-visible tick to match the sheet's current visibility state.
            If row.Cells(2).Value = "可见" Then
                row.Cells(3).Value = True
            Else
                row.Cells(3).Value = False
            End If
        Next
    End Sub
End Class
