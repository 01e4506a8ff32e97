Partial Public Class Form変文一括入力
    Partial Public Class 生成Ctrl

        ''' <summary>
        ''' A % row is one A control over its whole text: the leading comma leaves ctrl_A's width
        ''' part empty, so neither "," nor "|" splits the text.
        ''' </summary>
        Public Sub Aline(ByVal str As String)
            個別処理("A:," & str)
        End Sub

        ''' <summary>
        ''' Builds one item at X. Every control is named "C" &amp; Ci_p and recorded in Ci_lineNo,
        ''' Ci_type and Ci_str; "?" only sets the result expression. Unknown types build nothing.
        ''' </summary>
        Public Sub 個別処理(ByVal word As String)
            Dim w As New Word解釈(word)
            Param = w.Str
            paras設定(Param)
            A抽象表記 = Param
            If w.Typ = "?" Then
                FM.結果式 = Param
                Exit Sub
            End If

            CName = "C" & Ci_p
            Location = New Point(X, FM.LocationY)
            SizeYL = FM.sizeY
            ' Top while Vanc is -1 or 0, bottom when 1; left until the row's first text box,
            ' which stretches, then right.
            Anc = If(Vanc = 1, AnchorStyles.Bottom, AnchorStyles.Top) Or
                If(AncVirgin, AnchorStyles.Left, AnchorStyles.Right)
            ' After a V or O that is off (Visible False) the row is drawn in 無効色.
            文字色 = If(Visible, Color.Black, FM.無効色)

            Select Case w.Typ
                Case "S" : ctrl_S()
                Case "M" : ctrl_M()
                Case "\" : ctrl_特殊記号()
                Case "A" : ctrl_A()
                Case "T" : Ctrl_T()
                Case "L"
                    ' A list box stretches with the window's height unless an earlier row did.
                    If Vanc <> 1 Then Anc = Anc Or AnchorStyles.Bottom : Vanc = 0
                    Ctrl_L()
                Case "C" : Ctrl_C()
                Case "V" : Ctrl_V()
                Case "O" : Ctrl_O()
                Case "GR" : Ctrl_GR()
                Case "D" : Ctrl_D()
                Case "N" : Ctrl_N()
                Case "B"
                    ' "keyword[,append rule]"; the keyword is also the caption.
                    FM.B_機能.Add(Ci_p, Paras.item(0))
                    FM.B_追加機能.Add(Ci_p, Paras.item(1))
                    Ctrl_Button(Paras.item(0), AddressOf FM.Button_Click)
                Case "U"
                    FM.U_アドレス.Add(Ci_p, Param)
                    Ctrl_Button(Param, AddressOf FM.UButton_Click)
                Case Else
                    Exit Sub
            End Select
            FM.Ci_lineNo.Add(linNo)
            FM.Ci_type.Add(w.Typ)
            FM.Ci_str.Add(A抽象表記)
            Ci_p += 1
            X += Wid
        End Sub

        ''' <summary>
        ''' "width,text": a number before the first comma is the width in pixels; without it the
        ''' box fits its text, at least 100 px.
        ''' </summary>
        Private Sub Ctrl_TextBox(ByVal editable As Boolean)
            Dim c As New TextBox
            Dim t As String = Param
            Dim Ic As Integer = InStr(Param, ",")
            Wid = 0
            If Ic > 0 Then
                Wid = Val(Mid(Param, 1, Ic - 1))
                t = Mid(Param, Ic + 1)
            End If
            If Wid <= 0 Then Wid = Math.Max(100, renderWidth(t) + 8)
            c.Text = t
            c.ReadOnly = Not editable
            If AncVirgin Then Anc = Anc Or AnchorStyles.Right : AncVirgin = False
            共通set(c)
            ' A is refreshed by A更新, so only T reports its changes.
            If editable Then AddHandler c.TextChanged, AddressOf FM.Textbox_TextChanged
            AddHandler c.KeyDown, AddressOf FM.Textbox_KeyDown
            AddHandler c.KeyPress, AddressOf FM.TextBox_KeyPress
        End Sub

        Private Sub Ctrl_C()
            Dim c As New ComboBox
            Wid = CB_AddCombo(c, Param)
            共通set(c)
            AddHandler c.TextChanged, AddressOf FM.ComboBox_TextChanged
        End Sub

        ' Handlers are added after Checked is set, so building raises no change events.
        Private Sub Ctrl_V()
            Dim c As New CheckBox
            c.Checked = ctrl_VUsub(c)
            AddHandler c.CheckedChanged, AddressOf FM.CheckBox_CheckedChanged
        End Sub

        Private Sub Ctrl_O()
            Dim c As New RadioButton
            c.Checked = ctrl_VUsub(c)
            AddHandler c.CheckedChanged, AddressOf FM.ORadioButton_CheckedChanged
        End Sub

        ''' <summary>
        ''' The buttons take the group's name, so 前の方のチェックON finds their row. The first is
        ''' checked and drawn in 文字色; the others in 無効色.
        ''' </summary>
        Private Function GR_AddRadio(ByVal g As GroupBox) As Integer
            Dim gx As Integer = 4
            For k As Integer = 0 To Paras.Length - 1
                Dim r As New RadioButton
                With r
                    .Name = CName
                    .Text = Paras.item(k)
                    .Font = フォント
                    .Location = New Point(gx, 0)
                    .Size = New Size(renderWidth(.Text) + 20, SizeYL)
                    .Checked = (k = 0)
                    .ForeColor = If(.Checked, 文字色, FM.無効色)
                End With
                g.Controls.Add(r)
                AddHandler r.CheckedChanged, AddressOf FM.RadioButton_CheckedChanged2
                gx += r.Width
            Next
            Return gx
        End Function

        ''' <summary>
        ''' The parameter is the format (default yyyy/MM/dd). A 和暦 format shows this date's era
        ''' as fixed text, renewed by DateTimePicker_ValueChanged.
        ''' </summary>
        Private Sub Ctrl_D()
            Dim c As New DateTimePicker
            Dim fmt As String = Param
            If fmt = "" Then fmt = "yyyy/MM/dd"
            FM.DTP_addFormat(CName, fmt)
            If FM.DTP_is和暦(fmt) Then fmt = FM.暫定和暦format(c.Value, fmt)
            c.Format = DateTimePickerFormat.Custom
            c.CustomFormat = fmt
            Wid = renderWidth(c.Value.ToString(fmt)) + 40
            共通set(c)
            AddHandler c.ValueChanged, AddressOf FM.DateTimePicker_ValueChanged
        End Sub

        Private Sub Ctrl_N()
            Dim c As New NumericUpDown
            c.Minimum = Integer.MinValue
            c.Maximum = Integer.MaxValue
            c.Value = Val(Param)
            Wid = 80
            共通set(c)
            AddHandler c.ValueChanged, AddressOf FM.NumericUpDown_ValueChanged
        End Sub

        Private Sub Ctrl_Button(ByVal 表記 As String, ByVal h As EventHandler)
            Dim c As New Button
            c.Text = 表記
            Wid = renderWidth(表記) + 16
            共通set(c)
            ' Mono draws no caption line taller than the button's text area: the button grows to
            ' its caption (a Mono workaround; on Windows the row is high enough already).
            c.AutoSize = True
            AddHandler c.Click, h
        End Sub
    End Class
End Class
