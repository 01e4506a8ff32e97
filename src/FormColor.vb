' Lets the user pick a color, held in 色, by typing hex text, setting R, G and B spinners, opening
' the system color dialog, or hovering over any screen pixel outside the form. Every input funnels
' into 色設定(cl), which stores the color and calls 色設定() to refresh the swatch, spinners, hex text
' and three bars. A timer started on load samples the pixel under the cursor whenever the cursor
' is outside the form, and holding Shift closes the form with OK. Focus checks in the change
' handlers stop the refresh from writing back into the control being edited.
Option Explicit On 
Option Strict On
Option Infer Off

Public Class FormColor

    ''' <summary>
    ''' The chosen color; load refreshes every control from it, so a value set before showing the
    ''' form becomes the starting color.
    ''' </summary>
    Public 色 As System.Drawing.Color

    Private Sub FormColor_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' Mono draws no caption line taller than a button's text area, and at 96 dpi this button is
        ' a pixel short for its caption: it gets the height of OK (a Mono workaround).
        Me.Button色選択.Height = Me.ButtonOK.Height
        Formをマウス位置に配置(Me.Button色選択)
        Me.ButtonOK.Select()

        色設定()
        Me.Timer1.Start()
    End Sub


    Private Sub FormColor_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Shown

    End Sub

    
    Private Sub FormColor_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles MyBase.FormClosed
        Me.Timer1.Enabled = False
    End Sub

    Private Sub 色設定(ByVal cl As Color)
        ' The early return skips redundant refreshes, such as when a tick samples the same color
        ' again.
        If 色 = cl Then Return
        色 = cl

        色設定()
    End Sub

    Private Sub 色設定()
        色見本.BackColor = 色

        ' A focused control is the one the user is editing, so it is left alone; rewriting it
        ' would replace their input mid-edit and fire its change handler again.
        If Not Me.NumericUpDown_R.Focused Then
            Me.NumericUpDown_R.Value = 色.R
        End If

        If Not Me.NumericUpDown_G.Focused Then
            Me.NumericUpDown_G.Value = 色.G
        End If

        If Not Me.NumericUpDown_B.Focused Then
            Me.NumericUpDown_B.Value = 色.B
        End If

        If Not Me.TextBox_RGB.Focused Then
            Me.TextBox_RGB.Text = ColorTranslator.ToHtml(色)
        End If

        Me.色バー設定(Me.Panel_R, 色.R)
        Me.色バー設定(Me.Panel_G, 色.G)
        Me.色バー設定(Me.Panel_B, 色.B)

    End Sub

    Private Sub 色バー設定(ByVal pa As Panel, ByVal 色 As Integer)
        Dim W As Integer
        ' Scales a 0 to 255 channel to a bar of 0 to 160 pixels: 128 gives 128 / 255 * 160 ≈ 80.3,
        ' rounded to 80. This 色 is the parameter, not the field.
        W = CInt(色 / 255 * 160)

        pa.Size = New Size(W, 8)
    End Sub

    Private Sub ColorDialog_open()
        ' Hiding the form and stopping the timer keep ticks from sampling the screen or closing on
        ' Shift while the dialog is up.
        Me.Visible = False
        Me.Timer1.Stop()
        Dim cd As ColorDialog = Me.ColorDialog1
        Dim dr As DialogResult


        cd.Color = FromRGB(TextBox_RGB.Text)
        cd.SolidColorOnly = False
        dr = cd.ShowDialog()
        If dr = Windows.Forms.DialogResult.OK Then
            色設定(cd.Color)
        End If
        cd = Nothing

        ' This form closes either way and passes on the dialog's result, so cancelling the dialog
        ' cancels the whole pick.
        Me.DialogResult = dr
        Me.Close()
    End Sub

    ' ＲＧＢテキスト編集 
    Private Sub TextBox_RRGGBB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_RGB.TextChanged
        ' Only user edits count; text written by 色設定() while the box is unfocused is ignored here.
        If Me.TextBox_RGB.Focused Then
            Dim cl As Color

            cl = FromRGB(TextBox_RGB.Text)
            色設定(cl)
        End If
    End Sub

    Private Sub Capter()
        Dim rc As New Rectangle

        Try
            rc.Location = Cursor.Position
            ' A 1x1 bitmap receives just the pixel under the cursor.
            Dim bmp As New Bitmap(1, 1)
            Dim gr As Graphics
            Dim Col As Color

            gr = Graphics.FromImage(bmp)

            gr.CopyFromScreen(rc.X, rc.Y, 0, 0, bmp.Size)
            Col = bmp.GetPixel(0, 0)
            gr.Dispose()
            bmp.Dispose()

            色設定(Col)
        Catch ex As Exception
            Me.Timer1.Stop() ' one box at a time: no tick samples while it is open
            MessageBox.Show(ex.Message, " Capter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Timer1.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Returns a screen copy of rc; the caller owns the bitmap and must dispose it.
    ''' </summary>
    Private Function CapterImage(ByVal rc As Rectangle) As Bitmap
        Dim bmp As New Bitmap(rc.Width, rc.Height)
        Dim gr As Graphics

        gr = Graphics.FromImage(bmp)

        gr.CopyFromScreen(rc.X, rc.Y, 0, 0, rc.Size)
        Return bmp
    End Function

    Private Sub FormColor_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles MyBase.MouseMove

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Timer1.Tick
        ' Shift accepts whatever color was last sampled or entered.
        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Sampling happens only outside the form, so moving onto the controls keeps the last
            ' color.
            If Not マウス位置がForm内である(Me) Then
                LabelMsg.Visible = True
                Capter()
            Else
                LabelMsg.Visible = False
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    ' ＲＧＢ数値編集
    Private Sub NumericUpDown_R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles NumericUpDown_R.ValueChanged
        ' Same focus guard as the text box, so values pushed in by 色設定() don't loop back into a
        ' new color.
        If Me.NumericUpDown_R.Focused Then
            色設定formUpDown()
        End If
    End Sub

    Private Sub NumericUpDown_G_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles NumericUpDown_G.ValueChanged
        If Me.NumericUpDown_G.Focused Then
            色設定formUpDown()
        End If
    End Sub

    Private Sub NumericUpDown_B_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles NumericUpDown_B.ValueChanged
        If Me.NumericUpDown_B.Focused Then
            色設定formUpDown()
        End If
    End Sub

    Private Sub 色設定formUpDown()
        Dim col As Color
        ' All three spinners are read together, so changing one channel keeps the other two.
        col = Color.FromArgb(Convert.ToInt32(Me.NumericUpDown_R.Value), _
                        Convert.ToInt32(Me.NumericUpDown_G.Value), _
                        Convert.ToInt32(Me.NumericUpDown_B.Value))
        色設定(col)
    End Sub

 
    Private Sub Button色選択_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Button色選択.Click
        ColorDialog_open()
    End Sub

    
    Private Sub FormColor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    

    Private Sub FormColor_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Me.Deactivate

        マウスカーソル位置指定(Me.ButtonOK)
        Me.Select()
    End Sub
End Class
