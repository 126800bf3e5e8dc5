''' <summary>
''' A start-up gate form that either shows a picture or plain-colour splash and closes itself after
''' a countdown, or asks for a password (optionally per user) before letting the program continue.
''' Load pulls optional icon, button images, help target and link from released files, then decides
''' whether the password box is shown; Resize picks a layout style in FormStyle_This ("00", "01",
''' "P0" or "P1") and places the controls; PicT_Paint sizes the form to the background image,
''' re-places controls and draws the X and ? boxes that the mouse handlers hit-test. The outcome is
''' never a return value: every exit path writes "Go!" or "CancelExit" into CmdOK.Tag and hides the
''' form. FormClosing refuses to close until that tag is set, and on every attempt deletes the
''' released files except the saved icon.
''' </summary>
Public Class FrmWelcome
    Private Sub FrmWelcome_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' The title-bar help button only exists in style "01", where Resize turns HelpButton on
        ' when a help target is set.
        ClickHelpButton()
    End Sub

    ''' <summary>
    ''' Opens M_Sub.HelpClickFileWeb_Fri with the "open" verb and show mode 1 through
    ''' M_Sub.ShellExecute; any exception is shown in a message box titled with MSub.ExcelBiaoTi_Fri
    ''' instead of escaping the event handler.
    ''' </summary>
    Private Sub ClickHelpButton()
        Try
            Dim currentProcessHandle As Integer = Me.Handle
            Dim operation As String = "open"

            Dim returnValue As Long = M_Sub.ShellExecute(currentProcessHandle,
                                                        operation,
                                                        M_Sub.HelpClickFileWeb_Fri,
                                                        0,
                                                        0,
                                                        1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, MSub.ExcelBiaoTi_Fri)
        End Try
    End Sub

    ''' <summary>
    ''' Number of timer ticks so far; the countdown label shows 5 minus this value.
    ''' </summary>
    Dim CS_This As Int16
    ''' <summary>
    ''' Path of the background picture, copied from lblPic.Text in Load and reread from disk on
    ''' every paint.
    ''' </summary>
    Dim Pic_This As String
    Dim PicTHaveTip_This As Boolean
    ''' <summary>
    ''' Layout style chosen in Resize; "01" means the real title bar is used, so the drawn X and ?
    ''' boxes are ignored by the click handlers.
    ''' </summary>
    Dim FormStyle_This As String
    ''' <summary>
    ''' Set by left mouse down and cleared by left mouse up on the form or PicT; MouseMove moves the
    ''' window only while it is set.
    ''' </summary>
    Dim isDragging As Boolean = False
    Dim dragStartPoint As Point
    ''' <summary>
    ''' Anchor for the password box; Resize recomputes it from the first two fields of
    ''' MSub.StartPicPsdPos_Fri, and Paint places the box 12 px below it.
    ''' </summary>
    Dim txtPsdLoca As Point = New Point(25, 32)
    Dim txtPsdSizeA As Size = New Size(200, 50)
    ''' <summary>
    ''' Top-left corners of the 18x18 hit boxes for help and close, recomputed by both Resize and
    ''' Paint; PicT_Paint draws there, and PicT_MouseClick and PicT_MouseMove test the same
    ''' rectangles.
    ''' </summary>
    Dim RectLocationHelp As Point = New Point(0, 0)      '标记右上角的X,?号的位置
    Dim RectLocationClose As Point = New Point(0, 0)
    Dim RectSizeABC As Size = New Size(18, 18)
    ''' <summary>
    ''' 0 for no box, 1 for the help box and 9 for the close box; written by PicT_MouseMove and read
    ''' by PicClose_Click.
    ''' </summary>
    Dim WhereAreClick_This As Int16
    ''' <summary>
    ''' Runs once a second, but only when no password is required (Load enables it only then). With
    ''' CS_This starting at 0, the label counts 5, 4, …, 0; on the seventh tick CS_This is 6, so the
    ''' tag becomes "Go!" and the form hides.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        lblPic.Text = "(此窗口 " & (5 - CS_This).ToString & " 秒后自动关闭)"

        ' A "d:" prefix keeps the title hidden; any other value re-shows it on every tick.
        If Strings.Left(M_Sub.HowShowExeBT2_Fri, 2) <> "d:" Then
            lblBiaoti.Visible = True
        End If

        ' Recentred on each tick because the countdown text, and so the label width, changes; it
        ' sits 25 px above the bottom edge.
        lblPic.Location = New Point((Me.Width - lblPic.Width) / 2, Me.Height - 25)

        If CS_This > 5 Then
            CmdOK.Tag = "Go!"
            Me.Hide()
        End If

        CS_This += 1
    End Sub


    ''' <summary>
    ''' The large block below runs only while lblPic.Text is not exactly "0"; the countdown text
    ''' never equals it. The StartPicPsdPos_Fri text and the final label placement run on every
    ''' paint.
    ''' </summary>
    Private Sub PicT_Paint(sender As Object, e As PaintEventArgs) Handles PicT.Paint

        If lblPic.Text <> "0" Then

            ' The picture is read from disk on every paint, and wrapping FromStream in New Bitmap
            ' copies it so it stays usable after the Using closes the file. A missing or
            ' unreadable file leaves it Nothing, which skips all image drawing.
            Dim PicBitmap As Bitmap = Nothing
            Try
                Using fs As New System.IO.FileStream(Pic_This, System.IO.FileMode.Open)
                    PicBitmap = New Bitmap(System.Drawing.Bitmap.FromStream(fs))
                End Using
            Catch ex As Exception
            End Try

            If Not PicBitmap Is Nothing Then
                ' "1" keeps the designer size; "0" shows the image at two-thirds scale; any other
                ' value is read as a number n that sets the long side to 450 + (n-1)*50 px for
                ' wide images or 450 + n*50 px for tall ones, capped by the primary screen.
                Select Case MSub.StartPicSize_Fri
                    Case "1"

                    Case "0"
                        ' For example, a 900x600 image gives a 600x400 picture box and form.
                        PicT.Size = New Size(PicBitmap.Width / 1.5, PicBitmap.Height / 1.5)
                        Me.Size = PicT.Size
                        If Not isDragging Then
                            ' Recentres only while no drag is under way, so a repaint during a
                            ' drag does not pull the window back.
                            Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) / 2, (My.Computer.Screen.Bounds.Height - Me.Height) / 2)
                        End If
                    Case Else
                        Dim screenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
                        Dim screenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

                        ' Example with "3" and a 1600x900 image: the ratio is about 1.78, the
                        ' width is min(screen, 550) = 550 and the height is CInt(550/1.78) = 309.
                        ' A non-numeric value makes CInt throw, and the Catch leaves the size as
                        ' it was.
                        Dim aspectRatio As Double = PicBitmap.Width / PicBitmap.Height
                        Dim formWidth As Integer
                        Dim formHeight As Integer

                        Try
                            If (aspectRatio) > 1 Then
                                ' 如果宽度大于高度，确保宽度不超过屏幕宽度
                                formWidth = Math.Min(screenWidth, 450 + (CInt(MSub.StartPicSize_Fri) - 1) * 50)
                                formHeight = CInt(formWidth / aspectRatio)
                                PicT.Size = New Size(formWidth, formHeight)
                            Else
                                ' 如果高度大于宽度，确保高度不超过屏幕高度
                                formHeight = Math.Min(screenHeight, 450 + CInt(MSub.StartPicSize_Fri) * 50)
                                formWidth = CInt(formHeight * aspectRatio)
                                PicT.Size = New Size(formWidth, formHeight)
                            End If

                            ' Setting Me.Size raises Resize, which sets the hit boxes with its own
                            ' offsets; the two lines after this overwrite them with 8 px and 1 px
                            ' offsets, so in this branch the paint values are the ones in force.
                            Me.Size = PicT.Size

                            RectLocationClose = New Point(Me.Width - RectSizeABC.Width - 8, 2)
                            RectLocationHelp = New Point(RectLocationClose.X - RectSizeABC.Width - 1, RectLocationClose.Y)

                            ' Unlike the "0" case, this branch recentres without checking
                            ' isDragging.
                            Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) / 2, (My.Computer.Screen.Bounds.Height - Me.Height) / 2)
                        Catch ex As Exception

                        End Try
                End Select
                ' In every mode except "1", the controls follow the anchor from Resize. In "P1"
                ' the key button sits right of the password box and OK sits above the key button,
                ' level with the user combo. In other styles both buttons sit in one row to the
                ' right of the box.
                If MSub.StartPicSize_Fri <> "1" Then
                    TxtOpenPass.Location = New Point(txtPsdLoca.X, txtPsdLoca.Y + 12)
                    If FormStyle_This = "P1" Then
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 3, TxtOpenPass.Location.Y + 1)
                        CmdOK.Location = New Point(CmdKey.Location.X, ComboUser.Top)
                    Else
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 1, txtPsdLoca.Y + 13)
                        CmdOK.Location = New Point(CmdKey.Location.X + CmdOK.Width + 1, txtPsdLoca.Y + 13)
                    End If
                End If


                ' Copies the image pixel under the label's top-left corner into the label
                ' background to imitate transparency. The bounds test uses the picture box size,
                ' not the bitmap size, so GetPixel can still throw on a smaller bitmap; the Try
                ' swallows that.
                If lblPic.Location.X >= 0 AndAlso lblPic.Location.Y >= 0 AndAlso lblPic.Location.X < sender.Width AndAlso lblPic.Location.Y < sender.Height Then
                    Try
                        Dim pixelColor3 As Color = PicBitmap.GetPixel(lblPic.Location.X, lblPic.Location.Y)
                        lblPic.BackColor = pixelColor3
                    Catch ex As Exception
                    End Try
                End If

                If lblLink.Visible Then
                    Try
                        ' There is no bounds check here; an out-of-range position is absorbed by
                        ' the Try.
                        Dim pixelColor4 As Color = PicBitmap.GetPixel(lblLink.Location.X, lblLink.Location.Y)
                        lblLink.BackColor = pixelColor4
                    Catch ex As Exception
                    End Try
                End If

                e.Graphics.Clear(Color.Transparent)

                e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
                e.Graphics.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
                e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
                e.Graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality

                ' Draws the image stretched to the picture box, so the earlier resizing decides
                ' the final scale.
                e.Graphics.DrawImage(PicBitmap, 0, 0, sender.Width, sender.Height)

            End If


            '设置主标题（如果使用图片作背景的话）
            If FormStyle_This = "01" Then
                ' Style "01" places the controls as fractions of the form size. For a 400x300 form
                ' with the "d:" prefix, the combo goes to (96, 75) and the password box to (96,
                ' 126); otherwise they go to (96, 105) and (96, 153), with the title at y 45.
                If Strings.Left(M_Sub.HowShowExeBT2_Fri, 2) = "d:" Then
                    ComboUser.Location = New Point(0.24 * Me.Width, 0.25 * Me.Height)
                    TxtOpenPass.Location = New Point(0.24 * Me.Width, 0.42 * Me.Height)
                    lblBiaoti.Visible = False
                Else
                    ' This repositioning runs only while the title is hidden; once it is made
                    ' visible here, later paints skip the block and keep those positions.
                    If lblBiaoti.Visible = False Then
                        lblBiaoti.Top = 0.15 * Me.Height
                        ComboUser.Location = New Point(0.24 * Me.Width, 0.35 * Me.Height)
                        TxtOpenPass.Location = New Point(0.24 * Me.Width, 0.51 * Me.Height)
                        lblBiaoti.Visible = True
                    End If
                End If
                ' TxtUser overlays the combo exactly, and Load shows only one of the two, so both
                ' entry modes look the same.
                TxtUser.Location = ComboUser.Location
                TxtUser.Size = ComboUser.Size
                CmdKey.Height = TxtOpenPass.Height + 2
                CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 3, TxtOpenPass.Location.Y - 1)
                CmdOK.Height = ComboUser.Height + 2
                CmdOK.Location = New Point(CmdKey.Location.X, ComboUser.Top - 1)
            Else
                ' 创建一个画笔对象，设置颜色和宽度
                Dim outlineBrush As New SolidBrush(Color.FromArgb(0, 0, 0, 0))

                Dim mFont As New Font("黑体", 11)
                Dim mFont1 As Font
                Dim textColor As Color = Color.DarkSlateGray
                Dim mStr As String

                Try
                Catch ex As Exception

                End Try

                '绘制×
                mStr = "X"
                Dim mpath As New System.Drawing.Drawing2D.GraphicsPath()
                mpath.AddRectangle(New Rectangle(RectLocationClose, RectSizeABC))
                e.Graphics.FillPath(outlineBrush, mpath)
                Dim pen2 As New Pen(textColor)
                Dim XSize As SizeF = e.Graphics.MeasureString(mStr, mFont)
                ' The glyph is centred in the 18x18 box plus 1 px lower; for a measured size of
                ' 14x18, it is drawn at (X + 2, Y + 1).
                Dim XPositionX As Point = New Point((RectLocationClose.X + (RectSizeABC.Width - XSize.Width) / 2), (RectLocationClose.Y + ((RectSizeABC.Height - XSize.Height) / 2) + 1))
                e.Graphics.DrawString(mStr, mFont, New SolidBrush(textColor), XPositionX)

                mFont1 = New Font("黑体", 11)
                '绘制?
                If Len(M_Sub.HelpClickFileWeb_Fri) > 0 Then
                    mStr = "?"
                    Dim mpath1 As New System.Drawing.Drawing2D.GraphicsPath()
                    mpath1.AddRectangle(New Rectangle(RectLocationHelp, RectSizeABC))
                    e.Graphics.FillPath(outlineBrush, mpath1)
                    Dim QuesSize As SizeF = e.Graphics.MeasureString(mStr, mFont1)
                    Dim QuesPositionX As Point = New Point((RectLocationHelp.X + (RectSizeABC.Width - QuesSize.Width) / 2), (RectLocationHelp.Y + ((RectSizeABC.Height - QuesSize.Height) / 2) + 1))
                    e.Graphics.DrawString(mStr, mFont1, New SolidBrush(textColor), QuesPositionX)
                End If
            End If
        End If

        ' The setting is comma-separated. Fields 0 and 1 are fractional password-box coordinates
        ' (used by Resize); fields 2 and 3 are fractional title coordinates; field 4 "1" turns the
        ' drawn title on; field 5 selects font 1 to 3 (otherwise 黑体); field 6 is the point size.
        ' With fewer than seven fields the index throws, and the Catch draws nothing.
        If MSub.StartPicPsdPos_Fri IsNot Nothing Then
            If MSub.StartPicPsdPos_Fri.Contains(",") Then
                Dim StartPic() As String = MSub.StartPicPsdPos_Fri.Split(",")
                Try
                    If StartPic(4) = "1" Then
                        Dim FontName As String = "黑体"
                        Select Case CInt(StartPic(5))
                            Case 1
                                FontName = "宋体"
                            Case 2
                                FontName = "仿宋体"
                            Case 3
                                FontName = "楷体"
                        End Select
                        ' Example: "0.3,0.6,0.1,0.05,1,2,14" on a 500x300 picture box draws the
                        ' title at (50, 15) in 仿宋体 14 pt; the string fields are multiplied by the
                        ' integer sizes through implicit conversion.
                        e.Graphics.DrawString(MSub.ExcelBiaoTi2_Fri,
                                                    New Font(FontName, CInt(StartPic(6))),
                                                    New SolidBrush(Color.Black),
                                                    New Point(PicT.Width * StartPic(2), PicT.Height * StartPic(3)))

                    End If
                Catch ex As Exception
                End Try
            End If
        End If

        ' lblBiaoti is parented to PicT in Load, so these coordinates are relative to the picture
        ' box; style "00" puts it at y 28, every other style at y 20.
        If MSub.StartPicSize_Fri <> "1" Then
            ' 设置主标题（如果使用图片作背景的话）
            If FormStyle_This = "00" Then
                lblBiaoti.Location = New Point((PicT.Width - lblBiaoti.Width) / 2, 2 * 14)
            Else
                lblBiaoti.Location = New Point((PicT.Width - lblBiaoti.Width) / 2, 20)
            End If
        End If

        ' Centres the link under the span of the password box plus the OK button, 4 px below the
        ' box. For example, a box at left 65 with width 103, OK width 41 and link width 60 gives x
        ' = 65 + (103 + 41 - 60)/2 = 107.
        lblLink.Location = New Point(TxtOpenPass.Left + (TxtOpenPass.Width + CmdOK.Width - lblLink.Width) / 2, TxtOpenPass.Location.Y + TxtOpenPass.Height + 4)

    End Sub

    Private Sub FrmWelcome_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' DicFatZalrinexFiles_Fri maps slot keys to names, and ReleaseFilesFromFatZALRINEX_Fri
        ' maps those names to paths. Slot "3" is the window icon, "5" the OK button image, "6" the
        ' key button image, "4" the help target and "7" the link; each slot is used only when both
        ' lookups succeed.
        If M_Sub.IsFatZALRINEX_Fri Then
            If MSub.DicFatZalrinexFiles_Fri.ContainsKey("3") Then
                Dim PrgWinFstIcoName As String = ""
                If MSub.ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(MSub.DicFatZalrinexFiles_Fri("3")) Then
                    PrgWinFstIcoName = MSub.ReleaseFilesFromFatZALRINEX_Fri(MSub.DicFatZalrinexFiles_Fri("3"))
                End If
                If Len(PrgWinFstIcoName) > 0 Then
                    If System.IO.File.Exists(PrgWinFstIcoName) Then
                        ' Kept only if the file exists; FormClosing spares this path when it
                        ' deletes released files.
                        MSub.ExeWinFstIcoSaved_Fri = PrgWinFstIcoName
                    End If
                End If
            End If
            If MSub.DicFatZalrinexFiles_Fri.ContainsKey("5") Then
                Dim PrgFromFatName As String = ""
                If MSub.ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(MSub.DicFatZalrinexFiles_Fri("5")) Then
                    PrgFromFatName = MSub.ReleaseFilesFromFatZALRINEX_Fri(MSub.DicFatZalrinexFiles_Fri("5"))
                End If
                If Len(PrgFromFatName) > 0 Then
                    If System.IO.File.Exists(PrgFromFatName) Then
                        ' There is no Try around these image loads, so an unreadable file raises
                        ' its exception out of Load. The New Bitmap copy lets the file be deleted
                        ' later while the button keeps its image.
                        Using fs As New System.IO.FileStream(PrgFromFatName, System.IO.FileMode.Open)
                            CmdOK.Image = New Bitmap(System.Drawing.Bitmap.FromStream(fs))
                        End Using
                    End If
                End If
            End If
            If MSub.DicFatZalrinexFiles_Fri.ContainsKey("6") Then
                Dim PrgFromFatName As String = ""
                If MSub.ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(MSub.DicFatZalrinexFiles_Fri("6")) Then
                    PrgFromFatName = MSub.ReleaseFilesFromFatZALRINEX_Fri(MSub.DicFatZalrinexFiles_Fri("6"))
                End If
                If Len(PrgFromFatName) > 0 Then
                    If System.IO.File.Exists(PrgFromFatName) Then
                        Using fs As New System.IO.FileStream(PrgFromFatName, System.IO.FileMode.Open)
                            CmdKey.Image = New Bitmap(System.Drawing.Bitmap.FromStream(fs))
                        End Using
                    End If
                End If
            End If

            If MSub.DicFatZalrinexFiles_Fri.ContainsKey("4") Then
                If MSub.ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(MSub.DicFatZalrinexFiles_Fri("4")) Then
                    ' Assigned without an existence check, so the help target may be a URL or a
                    ' path handled by the shell.
                    M_Sub.HelpClickFileWeb_Fri = MSub.ReleaseFilesFromFatZALRINEX_Fri(MSub.DicFatZalrinexFiles_Fri("4"))
                End If
            End If

            If MSub.DicFatZalrinexFiles_Fri.ContainsKey("7") Then
                Dim PrgFromFatName As String = ""
                If MSub.ReleaseFilesFromFatZALRINEX_Fri.ContainsKey(MSub.DicFatZalrinexFiles_Fri("7")) Then
                    PrgFromFatName = MSub.ReleaseFilesFromFatZALRINEX_Fri(MSub.DicFatZalrinexFiles_Fri("7"))
                End If
                If Len(PrgFromFatName) > 0 Then
                    ' A non-empty value always shows the link; the Tag keeps the full target for
                    ' lblLink_Click.
                    lblLink.BackColor = Color.Transparent
                    lblLink.Tag = PrgFromFatName
                    If System.IO.File.Exists(PrgFromFatName) Then
                        lblLink.Text = System.IO.Path.GetFileNameWithoutExtension(PrgFromFatName)
                        ' Drops everything up to the first underscore, so "12_Manual.pdf" shows as
                        ' "Manual". Without an underscore, InStr returns 0 and the whole name
                        ' stays.
                        lblLink.Text = Mid(lblLink.Text, InStr(lblLink.Text, "_") + 1)
                    Else
                        ' A target that is not an existing file, such as a web address, is shown
                        ' as-is.
                        lblLink.Text = PrgFromFatName
                    End If
                    lblLink.Visible = True
                    ToolTip1.SetToolTip(lblLink, lblLink.Text & vbCrLf & "点击打开链接")
                End If
            End If
        End If

        ChangeFormIcon(MSub.ExeWinFstIcoSaved_Fri)
        PicT.Location = New Point(0, 0)
        ' Making PicT the parent lets the title draw over the picture instead of behind it.
        lblBiaoti.Parent = PicT
        lblBiaoti.TextAlign = ContentAlignment.MiddleCenter
        lblBiaoti.AutoSize = True
        ToolTip1.ToolTipTitle = MSub.ExcelBiaoTi_Fri
        lblPic.BackColor = Color.Transparent


        Dim cR, cG, cB As Integer
        ' The colour setting must hold at least three comma-separated integers, such as
        ' "240,248,255"; fewer parts or non-numeric text throws out of Load.
        cR = MSub.PicQdColorValue_Fri.Split(",")(0)
        cG = MSub.PicQdColorValue_Fri.Split(",")(1)
        cB = MSub.PicQdColorValue_Fri.Split(",")(2)
        Dim bgColor As Color = Color.FromArgb(cR, cG, cB)
        TxtOpenPass.Visible = False
        ' Without user accounts, the password box appears only when its Tag holds a non-empty
        ' expected password. With accounts it always appears, and the combo is filled once with
        ' the user names, with the first one selected.
        If M_Sub.DicLoginPsdPair_Fri.Count = 0 Then
            If Not TxtOpenPass.Tag Is Nothing Then
                If TxtOpenPass.Tag.ToString.Length > 0 Then
                    TxtOpenPass.Visible = True
                End If
            End If
        Else
            CmdOK.Text = ">>"
            TxtOpenPass.Visible = True
            If ComboUser.Items.Count = 0 Then
                For Each item As String In M_Sub.DicLoginPsdPair_Fri.Keys
                    ComboUser.Items.Add(item)
                Next
                ComboUser.SelectedIndex = 0
            End If
        End If
        ComboUser.Visible = MSub.UserQyPSDCombo_Fri
        TxtUser.Visible = Not MSub.UserQyPSDCombo_Fri

        ' The background path arrives in lblPic.Text; clearing the label frees it for the
        ' countdown text and keeps it from ever equalling "0" at paint time.
        Pic_This = lblPic.Text
        lblPic.Text = ""

        Timer1.Interval = 1000
        ' The countdown runs only when no password is asked. The key button appears only when the
        ' countdown is off, and the OK button only alongside the password box.
        Timer1.Enabled = Not TxtOpenPass.Visible

        CmdKey.Visible = Not Timer1.Enabled
        CmdOK.Visible = TxtOpenPass.Visible

        CmdOK.ForeColor = bgColor
        CmdKey.BackColor = ComboUser.BackColor


        ' Without a start picture, the plain background colour fills both the form and the picture
        ' box.
        If MSub.StartPic_Fri Is Nothing Then
            PicT.Size = Me.Size
            PicT.BackColor = bgColor
            Me.BackColor = bgColor
        End If

        ' In mode "1" the title is placed once here: 25 px down when a user combo is present, 32
        ' px otherwise.
        If MSub.StartPicSize_Fri = "1" Then
            If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                lblBiaoti.Location = New Point((PicT.Width - lblBiaoti.Width) / 2, 25)
            Else
                lblBiaoti.Location = New Point((PicT.Width - lblBiaoti.Width) / 2, 32)
            End If
            lblBiaoti.ForeColor = Color.Black
        End If


    End Sub

    ''' <summary>
    ''' Runs on the initial sizing and again whenever PicT_Paint assigns Me.Size.
    ''' </summary>
    Private Sub FrmWelcome_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        If MSub.StartPicPsdPos_Fri IsNot Nothing Then
            If MSub.StartPicPsdPos_Fri.Contains(",") Then
                Dim StartPic() As String = MSub.StartPicPsdPos_Fri.Split(",")
                ' The x position is clamped so the box and the OK button still fit with 5 px to
                ' spare. For a 500x300 form, box width 85, OK width 40 and "0.9,0.6", x = min(370,
                ' 450) = 370 and y = 180.
                txtPsdLoca = New Point(Math.Min(Me.Width - TxtOpenPass.Width - CmdOK.Width - 5,
                                                   Me.Width * StartPic(0)),
                                           Me.Height * StartPic(1))
            End If
        End If

        ' A grey placeholder with no masking is the "nothing typed" state. TxtOpenPass_MouseMove
        ' clears it when the colour is not black and TxtOpenPass_KeyDown turns it black. Every
        ' resize puts this placeholder back, replacing anything already typed.
        TxtOpenPass.Text = "(输入打开密码)"
        TxtOpenPass.PasswordChar = ""
        TxtOpenPass.ForeColor = System.Drawing.Color.LightGray
        TxtOpenPass.SelectionStart = 0
        TxtOpenPass.SelectionLength = TxtOpenPass.Text.Length
        If TxtOpenPass.Visible Then TxtOpenPass.Focus()

        ' The close box sits 10 px from the right edge and 1 px from the top, with the help box 3
        ' px to its left. A 400 px wide form gives close at (372, 1) and help at (351, 1).
        RectLocationClose = New Point(Me.Width - RectSizeABC.Width - 10, 1)
        RectLocationHelp = New Point(RectLocationClose.X - RectSizeABC.Width - 3, RectLocationClose.Y)


        Dim screenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Dim screenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

        Me.Location = New Point((screenWidth - Me.Width) / 2, (screenHeight - Me.Height) / 2)
        PicT.BorderStyle = BorderStyle.FixedSingle

        '设置主标题（如果使用图片作背景的话）
        lblBiaoti.Text = MSub.ExcelBiaoTi2_Fri


        ' Styles: no picture with users is "01" (standard dialog frame); no picture without users
        ' is "00"; picture with users is "P1"; picture without users is "P0".
        If MSub.StartPic_Fri Is Nothing Then
            If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                FormStyle_This = "01"
                Me.Text = MSub.ExcelBiaoTi_Fri
                Me.FormBorderStyle = FormBorderStyle.FixedDialog
                ' Reads slot "4" directly, which throws if the key is absent, and stores the
                ' slot's name rather than the released path chosen in Load.
                M_Sub.HelpClickFileWeb_Fri = MSub.DicFatZalrinexFiles_Fri("4")
                If Len(M_Sub.HelpClickFileWeb_Fri) > 0 Then
                    Me.HelpButton = True
                Else
                    Me.HelpButton = False
                End If
                Me.ControlBox = True
                Me.MaximizeBox = False
                Me.MinimizeBox = False
                TxtOpenPass.TextAlign = HorizontalAlignment.Left
                CmdOK.Height = CmdKey.Height
            Else
                FormStyle_This = "00"
                TxtOpenPass.Width = 103
                TxtOpenPass.TextAlign = HorizontalAlignment.Center
                ' With the "d:" prefix the title is hidden, so the row of controls moves 10 px
                ' higher (offsets 26/27 instead of 36/37).
                If Strings.Left(M_Sub.HowShowExeBT2_Fri, 2) = "d:" Then
                    TxtOpenPass.Location = New Point(65, txtPsdLoca.Y + 26)
                    CmdKey.Location = New Point(171, txtPsdLoca.Y + 27)
                    CmdOK.Location = New Point(CmdKey.Location.X + CmdOK.Width + 2, txtPsdLoca.Y + 27)
                    lblBiaoti.Visible = False
                Else
                    TxtOpenPass.Location = New Point(65, txtPsdLoca.Y + 36)
                    CmdKey.Location = New Point(171, txtPsdLoca.Y + 37)
                    CmdOK.Location = New Point(CmdKey.Location.X + CmdOK.Width + 2, txtPsdLoca.Y + 37)

                    lblBiaoti.Visible = True
                End If

            End If
        Else
            If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                FormStyle_This = "P1"
                CmdOK.Height = 21
            Else
                FormStyle_This = "P0"
            End If

            ' The combo sits 0.75 of its own height above the anchor; a 20 px combo starts 15 px
            ' higher.
            ComboUser.Location = New Point(txtPsdLoca.X, txtPsdLoca.Y - 0.75 * ComboUser.Height)
            TxtUser.Location = ComboUser.Location

            ' Mode "1" uses fixed coordinates. The "d:" variants sit higher (72 and 44 with users,
            ' 60 without) than the titled ones (85 and 60 with users, 70 without). Without users
            ' the combo is hidden, and OK follows the key button on the same row.
            If MSub.StartPicSize_Fri = "1" Then
                TxtOpenPass.Width = 105
                PicT.Size = New Size(Me.Width, Me.Height)

                If Strings.Left(M_Sub.HowShowExeBT2_Fri, 2) = "d:" Then
                    lblBiaoti.Visible = False
                    If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                        TxtOpenPass.Location = New Point(86, 72)
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 2, TxtOpenPass.Location.Y + 1)
                        ComboUser.Location = New Point(TxtOpenPass.Location.X, 44)
                        CmdOK.Location = New Point(CmdKey.Location.X, ComboUser.Top)
                    Else
                        TxtOpenPass.Location = New Point(75, 60)
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 1, TxtOpenPass.Location.Y + 1)
                        ComboUser.Visible = False
                        CmdOK.Location = New Point(CmdKey.Location.X + CmdKey.Width + 2, CmdKey.Top + 0)
                    End If
                Else
                    lblBiaoti.Visible = True
                    lblBiaoti.ForeColor = Color.Black
                    If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                        TxtOpenPass.Location = New Point(85, 85)
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 2, TxtOpenPass.Location.Y + 1)
                        ComboUser.Location = New Point(TxtOpenPass.Location.X, 60)
                        CmdOK.Location = New Point(CmdKey.Location.X, ComboUser.Top)
                    Else
                        TxtOpenPass.Location = New Point(75, 70)
                        CmdKey.Location = New Point(TxtOpenPass.Location.X + TxtOpenPass.Width + 1, TxtOpenPass.Location.Y + 1)
                        ComboUser.Visible = False
                        CmdOK.Location = New Point(CmdKey.Location.X + CmdKey.Width + 2, CmdKey.Top + 0)
                    End If

                End If

            Else
                ' For other sizes only the width is set here; PicT_Paint places the controls once
                ' the image size is known.
                TxtOpenPass.Width = 85

            End If
            ComboUser.Width = TxtOpenPass.Width
            TxtUser.Location = ComboUser.Location
            TxtUser.Size = ComboUser.Size
        End If


    End Sub

    ''' <summary>
    ''' Failures are only written to the console, and the form keeps its existing icon.
    ''' </summary>
    Private Sub ChangeFormIcon(iconPath As String)
        Try
            If System.IO.File.Exists(iconPath) Then
                Me.Icon = New Icon(iconPath)
                Console.WriteLine("图标已成功更新")
            Else
                Console.WriteLine("图标文件不存在")
            End If
        Catch ex As Exception
            Console.WriteLine("更改图标时出错: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' TF = True skips verification; ClickCmdKey uses it after a successful password change.
    ''' Otherwise the typed password is checked and the result is left in CmdOK.Tag.
    ''' </summary>
    Private Sub ClickCmdOK(Optional TF As Boolean = False)

        If TF Then
            '表明外来要求直接退出。
            CmdOK.Tag = "Go!"
            Me.Hide()
            Exit Sub
        End If

        Dim lblPicStr As String
        Dim ThisPasswordOK_YN As Boolean = False
        If M_Sub.DicLoginPsdPair_Fri IsNot Nothing AndAlso M_Sub.DicLoginPsdPair_Fri.Count > 0 Then

            Dim ThisInputUser As String = ""
            ' When the free-text user field is shown, an unknown name resets it to the grey
            ' placeholder, refocuses it and stops before any password check.
            If TxtUser.Visible Then
                If Not M_Sub.DicLoginPsdPair_Fri.ContainsKey(TxtUser.Text) Then
                    TxtUser.Text = "(输入用户名)"
                    TxtUser.ForeColor = System.Drawing.Color.LightGray
                    TxtUser.SelectionStart = 0
                    TxtUser.SelectionLength = TxtUser.Text.Length
                    TxtUser.Focus()
                    Exit Sub
                Else
                    ThisInputUser = TxtUser.Text
                End If
            Else
                ThisInputUser = ComboUser.SelectedItem.ToString
            End If

            lblPicStr = "(输入打开密码)"
            '如果数据表中含密码，再将输入的对比，如一致，开始打开文件
            If TxtOpenPass.Text = M_Sub.DicLoginPsdPair_Fri(ThisInputUser) Then
                ThisPasswordOK_YN = True

                ' On success, the user's comma list becomes the sheet list; for example, "1,3"
                ' gives {"1", "3"}.
                MSub.SheetsNo4ThisUser_Fri = M_Sub.DicLoginCanOpenShtPair_Fri(ThisInputUser).Split(",")
            End If
        Else
            lblPicStr = "输入打开密码"
            If TxtOpenPass.Text = TxtOpenPass.Tag.ToString Then
                ThisPasswordOK_YN = True
                ' Without accounts the list is {"-1", ""}, because of the trailing comma.
                MSub.SheetsNo4ThisUser_Fri = "-1,".Split(",")
            End If
        End If

        ' The form is hidden, not closed; the caller relies on CmdOK.Tag for the result.
        If ThisPasswordOK_YN Then
            CmdOK.Tag = "Go!"
            Me.Hide()
        Else
            ' A wrong password restores the placeholder. The wording differs between the account
            ' case (in parentheses) and the single-password case.
            TxtOpenPass.Text = lblPicStr
            TxtOpenPass.PasswordChar = ""
            TxtOpenPass.ForeColor = System.Drawing.Color.LightGray
            TxtOpenPass.SelectionStart = 0
            TxtOpenPass.SelectionLength = TxtOpenPass.Text.Length
            TxtOpenPass.Focus()
        End If


    End Sub

    Private Sub PicT_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, PicT.MouseDown
        If e.Button = MouseButtons.Left Then
            ' 鼠标左键按下时开始拖动窗体
            isDragging = True
            ' Stores the press point in client coordinates; PicT sits at (0, 0), so the form and
            ' picture coordinates line up.
            dragStartPoint = e.Location
        End If
    End Sub

    Private Sub PicT_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp, PicT.MouseUp
        If e.Button = MouseButtons.Left Then
            ' 鼠标左键松开时停止拖动窗体
            isDragging = False
        End If
    End Sub

    ''' <summary>
    ''' The help box is tested before the close box. Both are ignored in style "01", which uses the
    ''' real title bar. During the countdown, a click anywhere else skips the wait.
    ''' </summary>
    Private Sub PicT_MouseClick(sender As Object, e As MouseEventArgs) Handles PicT.MouseClick
        Dim currentPosition As Point = e.Location
        Dim RectBound As Rectangle

        '设置帮助的事件:
        If Len(M_Sub.HelpClickFileWeb_Fri) > 0 Then
            RectBound = New Rectangle(RectLocationHelp, RectSizeABC)
            If RectBound.Contains(currentPosition) Then
                If FormStyle_This <> "01" Then
                    ClickHelpButton()
                    Exit Sub
                End If
            End If
        End If

        '设置关闭的事件:
        RectBound = New Rectangle(RectLocationClose, RectSizeABC)
        ' 检查区域是否包含鼠标位置
        If RectBound.Contains(currentPosition) Then
            If FormStyle_This <> "01" Then
                CmdOK.Tag = "CancelExit"
                Me.Hide()
                Exit Sub
            End If
        End If
        If Timer1.Enabled And Not TxtOpenPass.Visible Then
            Timer1.Enabled = False
            CmdOK.Tag = "Go!"
            Me.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Hovering a hit box shows PicClose over it with the matching image and tooltip, so the next
    ''' click lands on PicClose and is dispatched through WhereAreClick_This. Over a box, yn01 also
    ''' suppresses dragging.
    ''' </summary>
    Private Sub PicT_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, PicT.MouseMove

        Dim yn01 As Boolean = False

        Dim currentPosition As Point = e.Location

        Dim RectBound As Rectangle
        '设置关闭的事件:
        RectBound = New Rectangle(RectLocationClose, RectSizeABC)
        If RectBound.Contains(currentPosition) Then
            WhereAreClick_This = 9
            ToolTip1.SetToolTip(PicClose, "点此退出(Esc)本软件！")
            yn01 = True
            PicClose.Image = My.Resources.PicClose
            PicClose.Location = New Point(RectLocationClose.X, RectLocationClose.Y)
            PicClose.Size = RectSizeABC
            If FormStyle_This <> "01" Then
                PicClose.Visible = True
            End If
        Else
            If Len(M_Sub.HelpClickFileWeb_Fri) > 0 Then
                RectBound = New Rectangle(RectLocationHelp, RectSizeABC)
                ' 检查区域是否包含鼠标位置
                If RectBound.Contains(currentPosition) Then
                    WhereAreClick_This = 1
                    ToolTip1.SetToolTip(PicClose, "点此查看帮助(F1)！")
                    yn01 = True
                    PicClose.Location = New Point(RectLocationHelp.X, RectLocationHelp.Y)
                    PicClose.Image = My.Resources.PicQues
                    PicClose.Size = RectSizeABC
                    If FormStyle_This <> "01" Then
                        PicClose.Visible = True
                    End If
                Else
                    WhereAreClick_This = 0
                    ToolTip1.SetToolTip(sender, "")
                    PicTHaveTip_This = False
                    PicClose.Visible = False
                End If
            Else
                WhereAreClick_This = 0
                ToolTip1.SetToolTip(sender, "")
                PicTHaveTip_This = False
                PicClose.Visible = False
            End If
        End If
        If isDragging AndAlso e.Button = MouseButtons.Left Then
            ' 鼠标按下并拖动时移动窗体
            If yn01 = False Then
                Dim currentPosition1 As Point = Me.PointToScreen(e.Location)
                ' Keeps the grabbed point under the cursor; a grab at (100, 50) with the cursor at
                ' screen (700, 400) moves the form to (600, 350).
                Me.Location = New Point(currentPosition1.X - dragStartPoint.X, currentPosition1.Y - dragStartPoint.Y)
            End If
        End If
    End Sub

    Private Sub TxtOpenPass_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtOpenPass.MouseMove
        ' Any colour other than black means the box still shows a placeholder, so hovering clears
        ' it and switches to masked input.
        If TxtOpenPass.ForeColor <> System.Drawing.Color.Black Then
            TxtOpenPass.PasswordChar = "●"
            TxtOpenPass.Text = ""
            TxtOpenPass.Focus() ' 获取焦点
        End If
    End Sub
    Private Sub TxtOpenPass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtOpenPass.KeyPress

        If e.KeyChar = Chr(13) Then
            ClickCmdOK()
        End If

    End Sub

    Private Sub TxtOpenPass_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtOpenPass.KeyDown
        ' Any key marks real input by turning the text black; Ctrl+Enter starts the password
        ' change, while a plain Enter is handled in KeyPress.
        TxtOpenPass.ForeColor = System.Drawing.Color.Black
        TxtOpenPass.PasswordChar = "●"
        If e.KeyCode = Keys.Enter AndAlso e.Control Then
            ClickCmdKey()
        End If
    End Sub

    Private Sub FrmWelcome_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' In style "01" the close is always cancelled; with no outcome yet, it becomes
        ' "CancelExit" and the form hides. Other styles cancel only while no outcome is recorded.
        If FormStyle_This = "01" Then
            e.Cancel = True
            If CmdOK.Tag Is Nothing Then
                CmdOK.Tag = "CancelExit"
                Me.Hide()
            End If
        Else
            If CmdOK.Tag Is Nothing Then
                e.Cancel = True
            End If
        End If

        ' Runs on every close attempt, including cancelled ones. The button images survive because
        ' Load copied them into memory.
        For Each FN As String In MSub.ReleaseFilesFromFatZALRINEX_Fri.Values
            If System.IO.File.Exists(FN) Then
                Try
                    If FN <> MSub.ExeWinFstIcoSaved_Fri Then System.IO.File.Delete(FN)
                Catch ex As Exception
                End Try
            End If
        Next

    End Sub

    Private Sub ComboUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboUser.SelectedIndexChanged
        If TxtOpenPass.Visible Then TxtOpenPass.Focus()

    End Sub

    ''' <summary>
    ''' The current password must verify first. In the account case it is checked against the
    ''' combo's selected user.
    ''' </summary>
    Private Sub ClickCmdKey()
        Dim YN_OK As Boolean = False
        '先验证密码，然后，进入改密码状态。
        Dim lblPicStr As String
        If M_Sub.DicLoginPsdPair_Fri.Count = 0 Then
            lblPicStr = "(在此输入打开密码)"
            If TxtOpenPass.Text = TxtOpenPass.Tag.ToString Then YN_OK = True
        Else
            lblPicStr = "(输入打开密码)"
            If TxtOpenPass.Text = M_Sub.DicLoginPsdPair_Fri(ComboUser.SelectedItem.ToString) Then YN_OK = True
        End If
        If YN_OK Then
            ' The form is moved off-screen while the modal change dialog is open and recentred
            ' afterwards.
            Me.Location = New Point(-500, -500)
            Dim f2 As FrmModifyPsd = New FrmModifyPsd
            If M_Sub.DicLoginPsdPair_Fri.Count > 0 Then
                f2.Text = "修改密码:" & ComboUser.SelectedItem.ToString
                f2.lblUser.Text = ComboUser.SelectedItem.ToString
            End If
            f2.ShowDialog()
            Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) / 2, (My.Computer.Screen.Bounds.Height - Me.Height) / 2)
            ' A result of "OK:" followed by the new password fills the box and passes straight
            ' through with ClickCmdOK(True); any other result leaves the form waiting.
            If Strings.Left(f2.lblResult.Text, 3) = "OK:" Then
                TxtOpenPass.Text = Mid(f2.lblResult.Text, 4)
                f2.Close()
                ClickCmdOK(True)
            Else
                f2.Close()
            End If
        Else
            TxtOpenPass.Text = lblPicStr
            TxtOpenPass.PasswordChar = ""
            TxtOpenPass.ForeColor = System.Drawing.Color.LightGray
            TxtOpenPass.SelectionStart = 0
            TxtOpenPass.SelectionLength = TxtOpenPass.Text.Length
            TxtOpenPass.Focus() ' 获取焦点
            MsgBox("请输入正确的密码后，才能将其修改成新密码。", vbExclamation, MSub.ExcelBiaoTi_Fri)
        End If

    End Sub
    Private Sub CmdKey_Click(sender As Object, e As EventArgs) Handles CmdKey.Click
        ClickCmdKey()
    End Sub
    Private Sub CmdOK_Click(sender As Object, e As EventArgs) Handles CmdOK.Click
        ClickCmdOK()
    End Sub


    ''' <summary>
    ''' Enter verifies the password, Esc records "CancelExit" and hides, and F1 opens help.
    ''' </summary>
    Private Sub FrmWelcome_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyValue
            Case 13
                ClickCmdOK()
            Case 27
                CmdOK.Tag = "CancelExit"
                Me.Hide()
            Case 112
                ClickHelpButton()
        End Select

    End Sub

    Private Sub lblLink_Click(sender As Object, e As EventArgs) Handles lblLink.Click
        Try
            Dim currentProcessHandle As Integer = Me.Handle
            Dim operation As String = "open"

            ' Opens the full target kept in the Tag, not the shortened label text; errors go to a
            ' message box.
            Dim returnValue As Long = M_Sub.ShellExecute(currentProcessHandle,
                                                        operation,
                                                        lblLink.Tag.ToString,
                                                        0,
                                                        0,
                                                        1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, MSub.ExcelBiaoTi_Fri)
        End Try
    End Sub

    Private Sub lblLink_MouseLeave(sender As Object, e As EventArgs) Handles lblLink.MouseLeave
        lblLink.ForeColor = Color.Black
        Dim f1 As New Font(lblLink.Font, FontStyle.Regular)
        lblLink.Font = f1
    End Sub
    Private Sub lblLink_MouseMove(sender As Object, e As MouseEventArgs) Handles lblLink.MouseMove
        lblLink.ForeColor = Color.Blue
        Dim f1 As New Font(lblLink.Font, FontStyle.Underline)
        lblLink.Font = f1
    End Sub

    Private Sub PicClose_Click(sender As Object, e As EventArgs) Handles PicClose.Click
        If FormStyle_This <> "01" Then
            ' Acts on the box recorded by the last hover: 1 opens help, 9 records "CancelExit" and
            ' hides; this does nothing in style "01".
            Select Case WhereAreClick_This
                Case 1
                    ClickHelpButton()
                Case 9
                    CmdOK.Tag = "CancelExit"
                    Me.Hide()
            End Select
        End If
    End Sub

    Private Sub TxtUser_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtUser.KeyDown
        ' Black marks the user name as typed text rather than the grey placeholder set by
        ' ClickCmdOK.
        TxtUser.ForeColor = System.Drawing.Color.Black
    End Sub

    Private Sub TxtUser_MouseMove(sender As Object, e As MouseEventArgs) Handles TxtUser.MouseMove
        TxtUser.Focus()
    End Sub
End Class
