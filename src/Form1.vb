' Turns text typed into Mojiinp into an image, horizontal or vertical, in an installed font, size,
' bold or italic, with text, background and outline colors and one of three decorations; the image
' can then be copied to the clipboard or saved. Most handlers update shared fields (fontnm, bld,
' itc, hoko, mjkzr, color1 to color3) and then call Yokogaki or Tategaki, depending on hoko. Those
' draw black text on white into the hidden PictureBox2, Twocolor reduces it to pure black and
' white, and Gzsyutoku recolors it step by step, with each step chosen by setting cc right before
' the call. PictureBox3 and PictureBox4 keep intermediate layers, and PictureBox1 shows the
' result. Startup is spread over Load, Activated and Timer1_Tick, which fills the font list and
' only then reveals the controls.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Windows.Forms.Clipboard
Imports System.Drawing.Text

Public Class Form1

    ''' <summary>
    ''' Family name used both for the input box font and for the rendered image; the combo box
    ''' selection replaces it, and that list holds only families that passed the Regular-style check
    ''' at load.
    ''' </summary>
    Public fontnm As String = "ＭＳ ゴシック"
    ''' <summary>
    ''' Bold flag, 0 or 1, toggled by Boldbtn; together with itc it picks one of the four fonts
    ''' built in Yokogaki and Tategaki, whose checks test only the values 0 and 1.
    ''' </summary>
    Public bld As Integer = 0
    ''' <summary>
    ''' Italic flag, 0 or 1, toggled by Italicbtn and paired with bld in the same way.
    ''' </summary>
    Public itc As Integer = 0
    ''' <summary>
    ''' Which color the palette panel edits: 1 text (color1), 2 background (color2), 3 outline or
    ''' shadow (color3); it is 0 until a panel first opens. It is also the index into rt, gt and bt,
    ''' so slots 1 to 3 are the ones in use.
    ''' </summary>
    Public diro As Integer = 0
    ''' <summary>
    ''' Hover hints appear only while this is 1.
    ''' </summary>
    Public stm As Integer = 1
    ''' <summary>
    ''' Text direction: 0 renders through Yokogaki (horizontal), 1 through Tategaki (vertical);
    ''' every re-render in this form branches on it.
    ''' </summary>
    Public hoko As Integer = 0
    ''' <summary>
    ''' Decoration mode set by Mjk0 to Mjk3: 0 none, 1 a border built by shifting in four
    ''' directions, 2 a copy offset down-right behind the text, 3 the text itself offset down-right
    ''' over an unshifted copy.
    ''' </summary>
    Public mjkzr As Integer = 0
    ''' <summary>
    ''' Selects which color replacement Gzsyutoku applies (0 to 4); it must be set right before each
    ''' call.
    ''' </summary>
    Public cc As Integer
    ''' <summary>
    ''' Press point of a drag; both above 0 means a drag is in progress, and each MouseUp sets them
    ''' to 0. Picture drags store picture-relative coordinates, form drags form-relative ones.
    ''' </summary>
    Public DX, DY As Integer
    ''' <summary>
    ''' Set to 1 while Ctrl is held on ButtonEx1, and back to 0 on any key release.
    ''' </summary>
    Public ctrp As Integer
    ''' <summary>
    ''' Timer state: 3 at load and 4 one tick later, when the fonts are loaded; 0 and 1 blink the
    ''' hint and 2 hides it.
    ''' </summary>
    Public tm As Integer
    ''' <summary>
    ''' Picture position computed during a picture drag; as Int16 it holds -32768 to 32767.
    ''' </summary>
    Public mvX, mvY As Int16
    ''' <summary>
    ''' Picture position captured when a form drag starts; each move is applied relative to it.
    ''' </summary>
    Public pX, pY As Int16
    ''' <summary>
    ''' Per-target RGB values typed into Textr, Textg and Textb, indexed by diro. They start at 0,
    ''' so each preview starts black until it is edited, and palette picks never write to them.
    ''' </summary>
    Public rt(4) As Integer
    Public gt(4) As Integer
    Public bt(4) As Integer
    Public A(11) As Integer
    ''' <summary>
    ''' Text color, Black by default; Gzsyutoku puts it in place of black text pixels when cc is 1.
    ''' </summary>
    Public color1 As Color
    ''' <summary>
    ''' Background color, White by default; used by cc 2 and 4, and made transparent in the outline
    ''' layer of mode 1.
    ''' </summary>
    Public color2 As Color
    ''' <summary>
    ''' Outline or shadow color, Gray by default; Gzsyutoku puts it in place of black text pixels
    ''' when cc is 3.
    ''' </summary>
    Public color3 As Color
    ''' <summary>
    ''' A new player is created for each sound, from a wav file next to the executable; Play returns
    ''' without waiting for the sound to end.
    ''' </summary>
    Private player As System.Media.SoundPlayer = Nothing

    ''' <summary>
    ''' Commits pending input: enables the save, copy and decoration buttons and renders. With empty
    ''' text nothing happens at all.
    ''' </summary>
    Private Sub Okbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Okbtn.MouseDown
        If Mojiinp.Text <> "" Then
            Gzsave.Visible = True
            Gzcopy.Visible = True
            Mjkazari.Visible = True
            Gzsave.Enabled = True
            Gzcopy.Enabled = True
            Mjkazari.Enabled = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ' The sound plays only after the render has finished.
            player = New System.Media.SoundPlayer(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prin.wav"))
            player.Play()
            ' ButtonEx1 sits off-screen at Top -100; giving it focus routes Ctrl+V and Ctrl+C to
            ' its KeyDown handler.
            ButtonEx1.Focus()
        End If


    End Sub


    ''' <summary>
    ''' Sets the default colors and starts the two-step font load: tm is 3 here, Activated turns
    ''' Timer1 on because the font list is still empty, and the tick handler finishes the load.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        color1 = Color.Black
        color2 = Color.White
        color3 = Color.Gray

        setumei.BringToFront()
        ButtonEx1.Top = -100

        ' The wait cursor stays until Timer1_Tick state 4 has filled the font list.
        Me.Cursor = Cursors.WaitCursor


        tm = 3
        setumei.Text = "フォントを読み込んでいます"
    End Sub

    ''' <summary>
    ''' Two spaces give one line of two Shift_JIS bytes, so the render gets a positive canvas (at
    ''' size 20 it is 50 wide and 32 high). The work boxes are thus reset to blank in the current
    ''' colors before the text is cleared.
    ''' </summary>
    Private Sub Clrbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Clrbtn.MouseDown
        Mojiinp.Text = "  "
        If hoko = 0 Then
            Call Yokogaki()
        Else
            Call Tategaki()
        End If
        Mojiinp.Text = ""
        ' The visible image is dropped and the box shrinks to 36 by 36 at its home spot; what
        ' shows is its BackColor, which follows color2 on background picks.
        PictureBox1.Image = Nothing
        PictureBox1.Left = 40
        PictureBox1.Top = 200
        PictureBox1.Width = 36
        PictureBox1.Height = 36
        Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
        Gzsize.Top = PictureBox1.Top
        Gzsize.Text = "サイズ " & PictureBox1.Width.ToString & " X " & PictureBox1.Height.ToString
        ' With the text gone there is nothing to commit or copy.
        Okbtn.Visible = False
        Gzcopy.Enabled = False
        Gzsave.Enabled = False

        player = New System.Media.SoundPlayer(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "shu.wav"))
        player.Play()
        Mojiinp.Focus()
    End Sub

    ''' <summary>
    ''' SelectedItem is an Object and is stored as the family name. The input box is restyled at 12
    ''' points with the current bold and italic flags before any re-render.
    ''' </summary>
    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        fontnm = ComboBox1.SelectedItem
        If bld = 0 Then
            If itc = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Regular)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Italic)
            End If
        Else
            If itc = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold Or FontStyle.Italic)
            End If
        End If

        ' Only a non-empty box re-renders, so a family change with no text just restyles the input
        ' box.
        If Mojiinp.Text <> "" Then
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Toggles bld and mirrors the style in the input box; PowderBlue marks the button as on and
    ''' White as off.
    ''' </summary>
    Private Sub Boldbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Boldbtn.MouseDown
        If bld = 0 Then
            bld = 1
            If itc = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold Or FontStyle.Italic)
            End If

            Boldbtn.BackColor = Color.PowderBlue

        Else
            bld = 0
            If itc = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Regular)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Italic)
            End If
            Boldbtn.BackColor = Color.White
        End If
        ' Re-renders only when there is text, and enables the output buttons again since the
        ' render gives them an image.
        If Mojiinp.Text <> "" Then
            Gzsave.Enabled = True
            Gzcopy.Enabled = True
            Mjkazari.Enabled = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()

        End If

    End Sub

    ''' <summary>
    ''' The same toggle as Boldbtn, but for itc.
    ''' </summary>
    Private Sub Italicbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Italicbtn.MouseDown
        If itc = 0 Then
            itc = 1
            If bld = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Italic)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold Or FontStyle.Italic)
            End If

            Italicbtn.BackColor = Color.PowderBlue

        Else
            itc = 0
            If bld = 0 Then
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Regular)
            Else
                Mojiinp.Font = New System.Drawing.Font(fontnm, 12.0!, FontStyle.Bold)
            End If
            Italicbtn.BackColor = Color.White
        End If

        If Mojiinp.Text <> "" Then
            Gzsave.Enabled = True
            Gzcopy.Enabled = True
            Mjkazari.Enabled = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()

        End If

    End Sub


    ''' <summary>
    ''' Switches to vertical writing, moves the picture home to (40, 200) and re-renders if there is
    ''' text.
    ''' </summary>
    Private Sub Tgkbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Tgkbtn.MouseDown
        hoko = 1
        Ykgbtn.BackColor = Color.White
        Tgkbtn.BackColor = Color.PowderBlue
        If Mojiinp.Text <> "" Then
            PictureBox1.Left = 40
            PictureBox1.Top = 200
            Gzsave.Enabled = True
            Gzcopy.Enabled = True
            Mjkazari.Enabled = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Renders Mojiinp as horizontal text into PictureBox1. The canvas is sized from the line count
    ''' and the widest line, and black text is drawn on white in PictureBox2. Twocolor then
    ''' thresholds it and Gzsyutoku recolors it in fixed steps; a nonzero mjkzr adds a decoration
    ''' pass afterwards.
    ''' </summary>
    Private Sub Yokogaki()


        Me.Cursor = Cursors.WaitCursor
        PictureBox1.Image = Nothing
        Dim wa As Integer
        ' Canvas height is lines × size × 1.6, rounded to Integer on assignment; for example, 3
        ' lines at size 40 give 3 × 40 × 160 / 100 = 192.
        wa = Mojiinp.Lines.Length * Fontszinp.Value * 160 / 100
        Dim memoryMaxLines() As String
        memoryMaxLines = Mojiinp.Lines
        Dim memoryMaxLine As Integer
        Dim memoryWindth As Integer
        Dim maxlen As Integer
        Dim i As Integer
        memoryMaxLine = 0

        ' Finds the widest line by Shift_JIS byte count, so a full-width character counts 2 and a
        ' half-width one counts 1.
        For i = 0 To memoryMaxLines.GetUpperBound(0)
            memoryWindth = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(memoryMaxLines(i))
            If memoryWindth > memoryMaxLine Then memoryMaxLine = memoryWindth
        Next

        ' Canvas width is widest bytes × size × 0.75 plus one size of margin; a line of three
        ' full-width characters (6 bytes) at size 40 gives 6 × 40 × 0.75 + 40 = 220.
        maxlen = (memoryMaxLine * Fontszinp.Value * 150 / 200) + Fontszinp.Value

        ' If either side exceeds 5000 pixels, the method stops here: the picture is reset to 36 by
        ' 36 and an error box is shown. No bitmap is made, so the visible image cleared above
        ' stays empty.
        If wa > 5000 Or maxlen > 5000 Then

            PictureBox1.Left = 40
            PictureBox1.Top = 200
            PictureBox1.Width = 36
            PictureBox1.Height = 36
            Me.Cursor = Cursors.Default
            MessageBox.Show("このフォントサイズでは文字数が多すぎます。", "文字数オーバー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' PictureBox2 is the work buffer: its size defines the canvas, and Gzsyutoku later sizes
        ' its output from PictureBox2's Width and Height.
        PictureBox2.Height = wa
        PictureBox2.Width = maxlen

        Dim bmp As New Bitmap(PictureBox2.Width, PictureBox2.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim mjstr As String = Mojiinp.Text

        Dim brush1 As SolidBrush

        Dim font1 As Font
        Dim font2 As Font
        Dim font3 As Font
        Dim font4 As Font
        Dim rctF As RectangleF

        ' The whole canvas is filled white first, so Twocolor sees only white background and dark
        ' text.
        rctF = New RectangleF(0, 0, PictureBox2.Width, PictureBox2.Height)
        brush1 = New SolidBrush(Color.FromArgb(255, Color.White))

        g.FillRectangle(brush1, rctF)

        ' All four style variants are built, and the bld/itc checks below draw with exactly one of
        ' them.
        font1 = New Font(fontnm, Fontszinp.Value, FontStyle.Regular)
        font2 = New Font(fontnm, Fontszinp.Value, FontStyle.Bold)
        font3 = New Font(fontnm, Fontszinp.Value, FontStyle.Italic)
        font4 = New Font(fontnm, Fontszinp.Value, FontStyle.Bold Or FontStyle.Italic)
        brush1 = New SolidBrush(Color.FromArgb(255, Color.Black))


        ' DrawString lays the text out inside the rectangle, so lines longer than the canvas width
        ' wrap and anything past its height is cut off.
        If bld = 0 And itc = 0 Then g.DrawString(mjstr, font1, brush1, rctF)
        If bld = 1 And itc = 0 Then g.DrawString(mjstr, font2, brush1, rctF)
        If bld = 0 And itc = 1 Then g.DrawString(mjstr, font3, brush1, rctF)
        If bld = 1 And itc = 1 Then g.DrawString(mjstr, font4, brush1, rctF)

        font1.Dispose()
        font2.Dispose()
        font3.Dispose()
        font4.Dispose()
        g.Dispose()

        PictureBox2.Image = bmp
        ' Twocolor turns PictureBox2 into a pure black and white image and sizes PictureBox1 to
        ' the canvas. Exact colors matter here because the remaps below match only exact values.
        Call Twocolor()
        PictureBox3.Width = PictureBox1.Width
        PictureBox3.Height = PictureBox1.Height
        ' PictureBox4 keeps the black and white original, which the decoration pass restarts from.
        PictureBox4.Width = PictureBox1.Width
        PictureBox4.Height = PictureBox1.Height
        PictureBox4.Image = PictureBox2.Image
        ' Recolor chain on PictureBox2: cc 0 marks the white background as WhiteSmoke, cc 1 turns
        ' black text into color1, and cc 2 turns WhiteSmoke into color2. Marking the background
        ' first keeps the last step from also catching text when color1 is White.
        cc = 0
        Call Gzsyutoku()
        cc = 1
        Call Gzsyutoku()
        ' PictureBox3 keeps the text in color1 on a WhiteSmoke background; the decoration modes
        ' make WhiteSmoke transparent to lay this text over another layer.
        PictureBox3.Image = PictureBox2.Image
        cc = 2
        Call Gzsyutoku()
        PictureBox1.Image = PictureBox2.Image
        Okbtn.Visible = False
        Gzcopy.Enabled = True
        Me.Cursor = Cursors.Default
        ' A picture dragged almost off the top or left (right or bottom edge under 50) is brought
        ' back home, and the size label follows it.
        If PictureBox1.Left + PictureBox1.Width < 50 Or PictureBox1.Top + PictureBox1.Height < 50 Then
            PictureBox1.Left = 40
            PictureBox1.Top = 200
            Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
            Gzsize.Top = PictureBox1.Top
            Gzsize.Text = "サイズ " & PictureBox1.Width.ToString & " X " & PictureBox1.Height.ToString
        End If
        Gzsave.Enabled = True
      
        ' Decoration pass: PictureBox2 is rebuilt from the black and white copy with the text in
        ' color3 (cc 0, 3, 2), which gives the outline or shadow layer on a color2 background.
        ' hansaknk is the offset or border width in pixels.
        If mjkzr <> 0 Then
            PictureBox2.Image = PictureBox4.Image
            cc = 0
            Call Gzsyutoku()
            cc = 3
            Call Gzsyutoku()
            cc = 2
            Call Gzsyutoku()
            Dim hansaknk As Integer = Futosacng.Value
            Select Case mjkzr
                Case 1
                    ' Case 1: the color1 text, with WhiteSmoke made transparent, goes on top of a
                    ' color3 layer whose background is also made transparent. That layer is first
                    ' drawn onto itself shifted left, right, up and down by hansaknk; each shift
                    ' copies the already widened image, so the border grows in all four
                    ' directions.
                    Dim bmp3 As New Bitmap(PictureBox3.Image)
                    bmp3.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    bmp_2.MakeTransparent(color2)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(New Bitmap(bmp_2), -1 * hansaknk, 0, bmp3.Width, bmp3.Height)
                    g2.DrawImage(New Bitmap(bmp_2), hansaknk, 0, bmp3.Width, bmp3.Height)
                    g2.DrawImage(New Bitmap(bmp_2), 0, -1 * hansaknk, bmp3.Width, bmp3.Height)
                    g2.DrawImage(New Bitmap(bmp_2), 0, hansaknk, bmp3.Width, bmp3.Height)
                    g2.DrawImage(bmp3, 0, 0, bmp3.Width, bmp3.Height)
                    g2.Dispose()
                    ' Only the PictureBox1 control grows by hansaknk in each dimension; the bitmap
                    ' keeps the canvas size.
                    PictureBox1.Width = PictureBox1.Width + hansaknk
                    PictureBox1.Height = PictureBox1.Height + hansaknk
                    PictureBox2.Image = bmp_2
                    ' cc 4 replaces whatever color sits at pixel (1, 1), taken as the background,
                    ' with color2, which refills the background made transparent above.
                    cc = 4
                    Call Gzsyutoku()
                    PictureBox1.Image = PictureBox2.Image
                ' Case 2: the opaque color3 layer is drawn onto itself offset right and down by
                ' hansaknk, then the color1 text goes on top at the origin, so the color3 copy
                ' shows as a shadow to the lower right.
                Case 2

                    Dim bmp_1 As New Bitmap(PictureBox3.Image)
                    bmp_1.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(New Bitmap(bmp_2), hansaknk, hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(bmp_1, 0, 0, bmp_1.Width, bmp_1.Height)

                    g2.Dispose()
                    PictureBox1.Width = PictureBox1.Width + hansaknk
                    PictureBox1.Height = PictureBox1.Height + hansaknk
                    PictureBox1.Image = bmp_2
                ' Case 3: the color1 text is drawn shifted right and down by hansaknk over the
                ' unshifted color3 layer, so the text moves while the shadow stays at the origin.
                Case 3
                    Dim bmp_1 As New Bitmap(PictureBox3.Image)
                    bmp_1.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(bmp_1, hansaknk, hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.Dispose()
                    PictureBox1.Width = PictureBox1.Width + hansaknk
                    PictureBox1.Height = PictureBox1.Height + hansaknk
                    PictureBox1.Image = bmp_2
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Vertical counterpart of Yokogaki. It uses the same size rules with width and height swapped,
    ''' drawn with a vertical right-to-left format so that lines become columns placed from the
    ''' right. The recolor chain and the decoration cases run in the same order.
    ''' </summary>
    Private Sub Tategaki()

        Me.Cursor = Cursors.WaitCursor
        PictureBox1.Image = Nothing

        Dim wa As Integer
        ' Here wa becomes the canvas width, one column per line; for example, 2 lines at size 30
        ' give 2 × 30 × 1.6 = 96 pixels.
        wa = Mojiinp.Lines.Length * Fontszinp.Value * 160 / 100
        Dim memoryMaxLines() As String
        memoryMaxLines = Mojiinp.Lines
        Dim memoryMaxLine As Integer
        Dim memoryWindth As Integer
        Dim maxlen As Integer
        Dim i As Integer
        memoryMaxLine = 0

        For i = 0 To memoryMaxLines.GetUpperBound(0)
            memoryWindth = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(memoryMaxLines(i))
            If memoryWindth > memoryMaxLine Then memoryMaxLine = memoryWindth
        Next

        ' maxlen becomes the height, the column length, by the same byte rule as the horizontal
        ' width.
        maxlen = (memoryMaxLine * Fontszinp.Value * 150 / 200) + Fontszinp.Value
        ' The same 5000-pixel limit applies to either side.
        If wa > 5000 Or maxlen > 5000 Then
            PictureBox1.Left = 40
            PictureBox1.Top = 200
            PictureBox1.Width = 36
            PictureBox1.Height = 36
            MessageBox.Show("このフォントサイズでは文字数が多すぎます。", "文字数オーバー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        PictureBox2.Width = wa
        PictureBox2.Height = maxlen

        Dim bmp As New Bitmap(PictureBox2.Width, PictureBox2.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim mjstr As String = Mojiinp.Text

        Dim brush1 As SolidBrush

        Dim font1 As Font
        Dim font2 As Font
        Dim font3 As Font
        Dim font4 As Font
        Dim sf As StringFormat = New StringFormat
        Dim rctF As RectangleF

        font1 = New Font(fontnm, Fontszinp.Value, FontStyle.Regular)
        font2 = New Font(fontnm, Fontszinp.Value, FontStyle.Bold)
        font3 = New Font(fontnm, Fontszinp.Value, FontStyle.Italic)
        font4 = New Font(fontnm, Fontszinp.Value, FontStyle.Bold Or FontStyle.Italic)
        rctF = New RectangleF(0, 0, PictureBox2.Width, PictureBox2.Height)
        brush1 = New SolidBrush(Color.FromArgb(255, Color.White))

        g.FillRectangle(brush1, rctF)
        ' DirectionVertical runs each line from top to bottom, and DirectionRightToLeft puts the
        ' first line in the rightmost column.
        sf.FormatFlags = StringFormatFlags.DirectionRightToLeft Or StringFormatFlags.DirectionVertical
        brush1 = New SolidBrush(Color.FromArgb(255, Color.Black))


        If bld = 0 And itc = 0 Then g.DrawString(mjstr, font1, brush1, rctF, sf)
        If bld = 1 And itc = 0 Then g.DrawString(mjstr, font2, brush1, rctF, sf)
        If bld = 0 And itc = 1 Then g.DrawString(mjstr, font3, brush1, rctF, sf)
        If bld = 1 And itc = 1 Then g.DrawString(mjstr, font4, brush1, rctF, sf)

        sf.Dispose()
        font1.Dispose()
        font2.Dispose()
        font3.Dispose()
        font4.Dispose()
        g.Dispose()

        PictureBox2.Image = bmp
        Call Twocolor()
        PictureBox3.Width = PictureBox1.Width
        PictureBox3.Height = PictureBox1.Height
        PictureBox4.Width = PictureBox1.Width
        PictureBox4.Height = PictureBox1.Height
        PictureBox4.Image = PictureBox2.Image
        cc = 0
        Call Gzsyutoku()
        cc = 1
        Call Gzsyutoku()
        PictureBox3.Image = PictureBox2.Image
        cc = 2
        Call Gzsyutoku()
        PictureBox1.Image = PictureBox2.Image
        Okbtn.Visible = False
        Gzcopy.Enabled = True
        Me.Cursor = Cursors.Default

        If PictureBox1.Left + PictureBox1.Width < 50 Or PictureBox1.Top + PictureBox1.Height < 50 Then
            PictureBox1.Left = 40
            PictureBox1.Top = 200
            Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
            Gzsize.Top = PictureBox1.Top
            Gzsize.Text = "サイズ " & PictureBox1.Width.ToString & " X " & PictureBox1.Height.ToString
        End If
        Gzsave.Enabled = True


        If mjkzr <> 0 Then
            PictureBox2.Image = PictureBox4.Image
            cc = 0
            Call Gzsyutoku()
            cc = 3
            Call Gzsyutoku()
            cc = 2
            Call Gzsyutoku()
            Dim hansaknk As Integer = Futosacng.Value
            Select Case mjkzr
                Case 1
                    ' In vertical mode the outline case grows PictureBox1 by twice hansaknk and
                    ' the shadow cases by hansaknk, before the layers are drawn.
                    PictureBox1.Width = PictureBox1.Width + (2 * hansaknk)
                    PictureBox1.Height = PictureBox1.Height + (2 * hansaknk)
                    ' The same four-direction border build as the horizontal outline case, ending
                    ' with the cc 4 background refill.
                    Dim bmp_1 As New Bitmap(PictureBox3.Image)
                    bmp_1.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    bmp_2.MakeTransparent(color2)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(New Bitmap(bmp_2), -1 * hansaknk, 0, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(New Bitmap(bmp_2), hansaknk, 0, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(New Bitmap(bmp_2), 0, -1 * hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(New Bitmap(bmp_2), 0, hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(bmp_1, 0, 0, bmp_1.Width, bmp_1.Height)
                    g2.Dispose()
                    PictureBox2.Image = bmp_2
                    cc = 4
                    Call Gzsyutoku()
                    PictureBox1.Image = PictureBox2.Image
                ' Shadow behind the text, layered as in the horizontal case 2.
                Case 2
                    PictureBox1.Width = PictureBox1.Width + hansaknk
                    PictureBox1.Height = PictureBox1.Height + hansaknk
                    Dim bmp_1 As New Bitmap(PictureBox3.Image)
                    bmp_1.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(New Bitmap(bmp_2), hansaknk, hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.DrawImage(bmp_1, 0, 0, bmp_1.Width, bmp_1.Height)
                    g2.Dispose()
                    PictureBox1.Image = bmp_2

                ' Shifted text over the unshifted shadow, as in the horizontal case 3.
                Case 3
                    PictureBox1.Width = PictureBox1.Width + hansaknk
                    PictureBox1.Height = PictureBox1.Height + hansaknk
                    Dim bmp_1 As New Bitmap(PictureBox3.Image)
                    bmp_1.MakeTransparent(System.Drawing.Color.WhiteSmoke)
                    Dim bmp_2 As New Bitmap(PictureBox2.Image)
                    Dim g2 As Graphics = Graphics.FromImage(bmp_2)
                    g2.DrawImage(bmp_1, hansaknk, hansaknk, bmp_1.Width, bmp_1.Height)
                    g2.Dispose()
                    PictureBox1.Image = bmp_2
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Applies one color replacement, chosen by cc, to PictureBox2's image and stores the result
    ''' back in PictureBox2, so successive calls form a chain. The output bitmap takes PictureBox2's
    ''' Width and Height, which the callers keep equal to the image size.
    ''' </summary>
    Private Sub Gzsyutoku()

        ' Works from a copy, so the image being read is not the one being drawn on.
        Dim bmp2 As New Bitmap(PictureBox2.Image)
        Dim bmp As New Bitmap(PictureBox2.Width, PictureBox2.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim cMap(0) As ColorMap

        cMap(0) = New ColorMap
        ' cc 0 marks the background, 1 colors the text, 2 colors the marked background and 3
        ' colors the text with the outline color.
        If cc = 0 Then
            cMap(0).OldColor = Color.White
            cMap(0).NewColor = Color.WhiteSmoke
        End If
        If cc = 1 Then
            cMap(0).OldColor = Color.Black
            cMap(0).NewColor = color1
        End If
        If cc = 2 Then
            cMap(0).OldColor = System.Drawing.Color.WhiteSmoke
            cMap(0).NewColor = color2
        End If
        If cc = 3 Then
            cMap(0).OldColor = System.Drawing.Color.Black
            cMap(0).NewColor = color3
        End If
        ' cc 4 reads its source color from pixel (1, 1) of the current image, so that image must
        ' be at least 2 by 2 pixels.
        If cc = 4 Then
            Dim bmp3 As Bitmap
            bmp3 = PictureBox2.Image
            cMap(0).OldColor = bmp3.GetPixel(1, 1)
            cMap(0).NewColor = color2
        End If

        Dim imgAtr As New ImageAttributes
        ' A remap table with one entry: every pixel exactly equal to OldColor is drawn as
        ' NewColor, and all other pixels pass through unchanged.
        imgAtr.SetRemapTable(cMap)
        g.DrawImage(bmp2, New Rectangle(0, 0, bmp2.Width, bmp2.Height), 0, 0, bmp2.Width, bmp2.Height, GraphicsUnit.Pixel, imgAtr)
        g.Dispose()
        bmp2.Dispose()
        imgAtr.Dispose()
        PictureBox2.Image = bmp

    End Sub

    ''' <summary>
    ''' Switches back to horizontal writing, with the same home reset and re-render as Tgkbtn.
    ''' </summary>
    Private Sub Ykgbtn_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Ykgbtn.MouseDown
        hoko = 0
        Ykgbtn.BackColor = Color.PowderBlue
        Tgkbtn.BackColor = Color.White
        If Mojiinp.Text <> "" Then
            PictureBox1.Left = 40
            PictureBox1.Top = 200
            Gzsave.Enabled = True
            Gzcopy.Enabled = True
            Mjkazari.Enabled = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Starts a picture drag: the grab point within the picture goes into DX and DY, and
    ''' PictureBox1_MouseMove then moves the picture to keep that point under the cursor. It acts
    ''' only while Label1 is visible.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If Label1.Visible = True Then
            Dim X, Y As Single
            X = eventArgs.X
            Y = eventArgs.Y
            ' The picture goes behind the other controls for the drag, so they stay in front of
            ' it.
            PictureBox1.SendToBack()
            DX = X
            DY = Y
            Me.Cursor = Cursors.SizeAll
            setumei.Text = "ドラッグして移動"
            If stm = 1 Then setumei.Visible = True
            ' Controls tagged irokn form the palette panel; dragging, and hovering over most other
            ' controls, hides them.
            For Each irocon1 In Me.Controls
                If irocon1.Tag = "irokn" Then irocon1.visible = False
            Next
        End If
    End Sub

  

    ''' <summary>
    ''' Opens the palette panel for the text color. A second press while the panel is already open
    ''' for the text color does nothing; otherwise the panel, the preview and the RGB boxes are laid
    ''' out under Label3.
    ''' </summary>
    Private Sub Mojicolor_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mojicolor.MouseDown
        If diro = 1 And Iromenu.Visible = True Then
            Exit Sub
        End If
        Iromenu.Left = Label3.Left
        Iromenu.Top = 85
        Iromenu.Visible = True
        setumei.Left = Iromenu.Left
        setumei.Top = Iromenu.Top - 22
        Iromenu.BringToFront()
        ' The preview sits 114 px below the panel top, just under the 112-px strip that
        ' Iromenu_MouseDown treats as the palette. The R, G and B boxes sit 29, 62 and 95 px right
        ' of the preview's left edge.
        Makecolor.Left = Iromenu.Left + 6
        Makecolor.Top = Iromenu.Top + 114
        Textr.Left = Makecolor.Left + 29
        Textr.Top = Makecolor.Top + 2
        Textg.Left = Makecolor.Left + 62
        Textg.Top = Makecolor.Top + 2
        Textb.Left = Makecolor.Left + 95
        Textb.Top = Makecolor.Top + 2
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = True
        Next
        Makecolor.BringToFront()
        Textr.BringToFront()
        Textg.BringToFront()
        Textb.BringToFront()
        ' diro must be set before the boxes are filled, since it selects the rt, gt and bt slot;
        ' the numbers convert to text implicitly.
        diro = 1
        Textr.Text = rt(diro)
        Textg.Text = gt(diro)
        Textb.Text = bt(diro)
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
        setumei.Text = "文字の色クリック↓"
        If stm = 1 Then setumei.Visible = True

        ButtonEx1.Focus()

    End Sub
    Private Sub Textr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textr.KeyPress
        '入力を数字に限為
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The KeyPress handler lets only digits and Backspace through and MaxLength is 3, so the parsed
    ''' value is at most 999; pasted text that is not a number counts as 0. It is clamped to 0 to
    ''' 255, and the box text is corrected to match.
    ''' </summary>
    Private Sub Textr_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textr.KeyUp
        If Textr.Text = "" Then
            rt(diro) = 0
        Else
            Int32.TryParse(Textr.Text, rt(diro))
            If rt(diro) <= 0 Then
                rt(diro) = 0
                Textr.Text = "0"
            End If
            If rt(diro) > 255 Then
                rt(diro) = 255
                Textr.Text = "255"
            End If
        End If
        ' The preview updates on every key release, but the color is applied only when the preview
        ' is clicked (Makecolor_MouseDown).
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
    End Sub
    Private Sub Textg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textg.KeyPress
        '入力を数字に限為
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub Textb_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Textb.KeyPress
        '入力を数字に限為
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same clamp as the red box: typing 300 leaves 255 in both the box and gt(diro), and an empty
    ''' box counts as 0 without its text being changed.
    ''' </summary>
    Private Sub Textg_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textg.KeyUp
        If Textg.Text = "" Then
            gt(diro) = 0
        Else
            Int32.TryParse(Textg.Text, gt(diro))
            If gt(diro) <= 0 Then
                gt(diro) = 0
                Textg.Text = "0"
            End If
            If gt(diro) > 255 Then
                gt(diro) = 255
                Textg.Text = "255"
            End If
        End If
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
    End Sub

    ''' <summary>
    ''' Blue box, same rules; for example, 07 parses as 7 and its text stays 07, because only values
    ''' out of range are rewritten.
    ''' </summary>
    Private Sub Textb_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textb.KeyUp
        If Textb.Text = "" Then
            bt(diro) = 0
        Else
            Int32.TryParse(Textb.Text, bt(diro))
            If bt(diro) <= 0 Then
                bt(diro) = 0
                Textb.Text = "0"
            End If
            If bt(diro) > 255 Then
                bt(diro) = 255
                Textb.Text = "255"
            End If
        End If
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
    End Sub

    ''' <summary>
    ''' Opens the panel for the background color (diro 2) under Label5, with the same layout as
    ''' Mojicolor_MouseDown.
    ''' </summary>
    Private Sub Bkcolor_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bkcolor.MouseDown
        If diro = 2 And Iromenu.Visible = True Then
            Exit Sub
        End If
        Iromenu.Left = Label5.Left
        Iromenu.Top = 85
        Iromenu.Visible = True
        setumei.Left = Iromenu.Left
        setumei.Top = Iromenu.Top - 22
        Iromenu.BringToFront()
        Makecolor.Left = Iromenu.Left + 6
        Makecolor.Top = Iromenu.Top + 114
        Textr.Left = Makecolor.Left + 29
        Textr.Top = Makecolor.Top + 2
        Textg.Left = Makecolor.Left + 62
        Textg.Top = Makecolor.Top + 2
        Textb.Left = Makecolor.Left + 95
        Textb.Top = Makecolor.Top + 2
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = True
        Next
        Makecolor.BringToFront()
        Textr.BringToFront()
        Textg.BringToFront()
        Textb.BringToFront()
        diro = 2
        Textr.Text = rt(diro)
        Textg.Text = gt(diro)
        Textb.Text = bt(diro)
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
        setumei.Text = "背景の色クリック↓"
        If stm = 1 Then setumei.Visible = True
        ButtonEx1.Focus()

    End Sub

    ''' <summary>
    ''' Opens the panel for the outline or shadow color (diro 3) under Label4, with the same layout.
    ''' </summary>
    Private Sub Rincolor_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Rincolor.MouseDown
        If diro = 3 And Iromenu.Visible = True Then
            Exit Sub
        End If
        Iromenu.Left = Label4.Left
        Iromenu.Top = 85
        Iromenu.Visible = True
        setumei.Left = Iromenu.Left
        setumei.Top = Iromenu.Top - 22
        Iromenu.BringToFront()
        Makecolor.Left = Iromenu.Left + 6
        Makecolor.Top = Iromenu.Top + 114
        Textr.Left = Makecolor.Left + 29
        Textr.Top = Makecolor.Top + 2
        Textg.Left = Makecolor.Left + 62
        Textg.Top = Makecolor.Top + 2
        Textb.Left = Makecolor.Left + 95
        Textb.Top = Makecolor.Top + 2
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = True
        Next
        Makecolor.BringToFront()
        Textr.BringToFront()
        Textg.BringToFront()
        Textb.BringToFront()
        diro = 3
        Textr.Text = rt(diro)
        Textg.Text = gt(diro)
        Textb.Text = bt(diro)
        Makecolor.BackColor = Color.FromArgb(rt(diro), gt(diro), bt(diro))
        setumei.Text = "輪郭(影)の色クリック↓"
        If stm = 1 Then setumei.Visible = True
        ButtonEx1.Focus()

    End Sub


    ''' <summary>
    ''' Picks a color from the palette image at the cursor. Only the top 112 pixels of the panel
    ''' count, so clicks over the RGB row below pick nothing. The pixel is read at the cursor's
    ''' offset from the panel origin, which matches the image only when it is shown unscaled from
    ''' its top-left corner.
    ''' </summary>
    Private Sub Iromenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Iromenu.MouseDown

        Dim ptrr As System.Drawing.Point
        Dim irobmp As Bitmap
        ' Cursor.Position is in screen coordinates; PointToClient converts it to form coordinates
        ' so it can be compared with Iromenu.Top.
        ptrr = Me.PointToClient(Cursor.Position)
        If ptrr.Y <= Iromenu.Top + 112 Then
            irobmp = Iromenu.Image

            If diro = 1 Then
                color1 = irobmp.GetPixel(ptrr.X - Iromenu.Location.X, ptrr.Y - Iromenu.Location.Y)
                Mojicolor.BackColor = color1
            End If
            If diro = 2 Then
                color2 = irobmp.GetPixel(ptrr.X - Iromenu.Location.X, ptrr.Y - Iromenu.Location.Y)
                Bkcolor.BackColor = color2
                ' PictureBox1's BackColor follows the background, so the area of the control
                ' beyond its image shows the same color.
                PictureBox1.BackColor = color2
                ' With no text, a two-space render still produces a blank image in the new
                ' background color, and the box is then emptied again.
                If Mojiinp.Text = "" Then
                    Mojiinp.Text = "  "
                    If hoko = 0 Then
                        Call Yokogaki()
                    Else
                        Call Tategaki()
                    End If
                    Mojiinp.Text = ""
                End If
            End If
            If diro = 3 Then
                color3 = irobmp.GetPixel(ptrr.X - Iromenu.Location.X, ptrr.Y - Iromenu.Location.Y)
                Rincolor.BackColor = color3
            End If
            Me.Cursor = Cursors.Default
            ' Every target re-renders when there is text, so the new color shows at once.
            If Mojiinp.Text <> "" Then
                If hoko = 0 Then
                    Call Yokogaki()
                Else
                    Call Tategaki()
                End If
                ButtonEx1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the preview color built from RGB to the current target, with the same background
    ''' handling and re-render as a palette click.
    ''' </summary>
    Private Sub Makecolor_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Makecolor.MouseDown
        If diro = 1 Then
            color1 = Makecolor.BackColor
            Mojicolor.BackColor = color1
        End If
        If diro = 2 Then
            color2 = Makecolor.BackColor
            Bkcolor.BackColor = color2
            PictureBox1.BackColor = color2
            If Mojiinp.Text = "" Then
                Mojiinp.Text = "  "
                If hoko = 0 Then
                    Call Yokogaki()
                Else
                    Call Tategaki()
                End If
                Mojiinp.Text = ""
            End If
        End If
        If diro = 3 Then
            color3 = Makecolor.BackColor
            Rincolor.BackColor = color3
        End If
        If Mojiinp.Text <> "" Then
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
            ButtonEx1.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Typing only shows Okbtn at (336, 168), and rendering waits for that button. Emptying the box
    ''' instead resets to the blank state, as Clrbtn does, but keeps the blank image from the
    ''' two-space render.
    ''' </summary>
    Private Sub Mojiinp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Mojiinp.KeyUp
        If Label1.Visible = True Then
            If Mojiinp.Text = "" Then
                Okbtn.Visible = False
                Mojiinp.Text = "  "
                If hoko = 0 Then
                    Call Yokogaki()
                Else
                    Call Tategaki()
                End If
                Mojiinp.Text = ""
                PictureBox1.Left = 40
                PictureBox1.Top = 200
                PictureBox1.Width = 36
                PictureBox1.Height = 36
                Gzcopy.Enabled = False
                Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
                Gzsize.Top = PictureBox1.Top
                Gzsize.Text = "サイズ " & PictureBox1.Width.ToString & " X " & PictureBox1.Height.ToString
                Exit Sub
            End If
            Okbtn.Left = 336
            Okbtn.Top = 168
            Okbtn.Visible = True

        End If

    End Sub


    ''' <summary>
    ''' The hover and leave handlers from here on only manage the hint label and the irokn panel;
    ''' entering the input box hides both.
    ''' </summary>
    Private Sub Mojiinp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mojiinp.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Visible = False
    End Sub

    Private Sub Clrbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clrbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = Clrbtn.Left
        setumei.Top = Clrbtn.Top + 20
        setumei.Text = "文字クリア"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Okbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Okbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Visible = False
    End Sub

    Private Sub Ykgbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ykgbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = Ykgbtn.Left
        setumei.Top = Ykgbtn.Top + 30
        setumei.Text = "横書き"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Tgkbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tgkbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = Tgkbtn.Left
        setumei.Top = Tgkbtn.Top + 30
        setumei.Text = "縦書き"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Ykgbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ykgbtn.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Tgkbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tgkbtn.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Boldbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Boldbtn.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Italicbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Italicbtn.MouseLeave
        setumei.Visible = False
    End Sub
    Private Sub Italicbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Italicbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = Italicbtn.Left
        setumei.Top = Italicbtn.Top + 30
        setumei.Text = "斜体フォントに変更"
        If stm = 1 Then setumei.Visible = True

    End Sub
    Private Sub Boldbtn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Boldbtn.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = Boldbtn.Left
        setumei.Top = Boldbtn.Top + 30
        setumei.Text = "太字フォントに変更"
        If stm = 1 Then setumei.Visible = True

    End Sub

    Private Sub Clrbtn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Clrbtn.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub ComboBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.MouseEnter
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        setumei.Left = ComboBox1.Left
        setumei.Top = ComboBox1.Top + 30
        setumei.Text = "フォントファミリを変更"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub ComboBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub ComboBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox1.MouseDown
        setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Copies the current picture to the clipboard as a new Bitmap. A pending change (Okbtn
    ''' showing) is rendered first so the copy matches the settings; empty text or a missing image
    ''' copies nothing.
    ''' </summary>
    Private Sub Gzcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gzcopy.Click
        If Label2.Visible = True Then
            If Okbtn.Visible = True Then
                If Mojiinp.Text = "" Then Exit Sub
                If hoko = 0 Then
                    Call Yokogaki()
                Else
                    Call Tategaki()
                End If
            End If
            If PictureBox1.Image Is Nothing Then Exit Sub
            Dim bmp2 As New Bitmap(PictureBox1.Image)
            SetImage(bmp2)
            Beep()
            setumei.Text = "クリップボードに画像をコピーしました。"
            ' The message is centered horizontally on the form, 50 px above its vertical middle;
            ' each division result is rounded to Integer when it is assigned.
            setumei.Left = (Me.Width - setumei.Width) / 2
            setumei.Top = Me.Height / 2 - 50
            setumei.Visible = True
            ButtonEx1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs after the user confirms a file name. The upper-cased extension picks the encoder, so
    ''' .Png and .png are treated alike. An extension outside these five matches no case, and
    ''' nothing is written. Any exception from Save, including when there is no image to save, ends
    ''' in the error box.
    ''' </summary>
    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        Dim exfl As String = System.IO.Path.GetExtension(SaveFileDialog1.FileName)
        Try
            Dim upexf As String
            upexf = exfl.ToUpper
            Select Case upexf
                Case ".PNG"
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, ImageFormat.Png)
                Case ".JPEG"
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, ImageFormat.Jpeg)
                Case ".JPG"
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, ImageFormat.Jpeg)
                Case ".GIF"
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, ImageFormat.Gif)
                Case ".BMP"
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, ImageFormat.Bmp)
            End Select

        Catch ex As Exception
            MessageBox.Show("何らかの理由で保存できません。" + Chr(13) & "ペイントに貼り付けて保存して下さい。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Thresholds PictureBox2 into a 1-bit image: pixels with brightness 0.5 or more become set
    ''' bits and the rest stay 0. With the default black and white palette of a new 1bpp bitmap, set
    ''' bits show white and cleared bits black, so anti-aliased edges snap to one of the two.
    ''' </summary>
    Sub Twocolor()
        Dim bmp1 As New Bitmap(PictureBox2.Image)
        Dim bmp2 As New Bitmap(bmp1.Width, bmp1.Height, PixelFormat.Format1bppIndexed)
        Dim bmData2 As BitmapData
        ' WriteOnly lock: the bits are built in a managed array and copied over in one go, so
        ' nothing is read from the locked memory.
        bmData2 = bmp2.LockBits(New Rectangle(0, 0, bmp2.Width, bmp2.Height), ImageLockMode.WriteOnly, bmp2.PixelFormat)
        ' One byte holds 8 pixels, and each row takes Stride bytes including padding; a fresh
        ' array is all zero, which means dark everywhere.
        Dim arr(bmData2.Stride * bmData2.Height - 1) As Byte

        For y As Integer = 0 To bmData2.Height - 1
            For x = 0 To bmData2.Width - 1
                If bmp1.GetPixel(x, y).GetBrightness >= 0.5 Then
                    ' Pixel x lives in byte x >> 3 of its row, most significant bit first; for x =
                    ' 10 that is byte 1 with mask &H80 >> 2 = &H20.
                    Dim Index As Integer = (x >> 3) + (bmData2.Stride * y)
                    arr(Index) = arr(Index) Or CType((&H80 >> (x And 7)), Byte)
                End If
            Next
        Next

        ' メモリのビットマップ情報をコピー
        Dim scan0 As IntPtr = bmData2.Scan0
        Marshal.Copy(arr, 0, scan0, arr.Length)

        ' メモリのロックを解除
        bmp2.UnlockBits(bmData2)

        ' PictureBox1 takes the canvas size here, before any decoration growth, and the size label
        ' moves to its right edge.
        PictureBox1.Width = PictureBox2.Width
        PictureBox1.Height = PictureBox2.Height
        PictureBox2.Image = bmp2
        Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
        Gzsize.Top = PictureBox1.Top
        Gzsize.Text = "サイズ " & PictureBox1.Width.ToString & " X " & PictureBox1.Height.ToString


    End Sub

    ''' <summary>
    ''' Entering the text color label keeps the panel open when it is editing the text color (diro
    ''' 1), and hides it for the other targets.
    ''' </summary>
    Private Sub Label3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseEnter
        setumei.Left = Mojicolor.Left
        setumei.Top = Mojicolor.Top + 30
        setumei.Text = "↑文字の色を選択"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        If diro <> 1 Then
            For Each irocon1 In Me.Controls
                If irocon1.Tag = "irokn" Then irocon1.visible = False
            Next
        End If

    End Sub

    Private Sub Mojicolor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mojicolor.MouseEnter
        setumei.Left = Mojicolor.Left
        setumei.Top = Mojicolor.Top + 30
        setumei.Text = "↑文字の色を選択"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        If diro <> 1 Then
            For Each irocon1 In Me.Controls
                If irocon1.Tag = "irokn" Then irocon1.visible = False
            Next
        End If


    End Sub

    ''' <summary>
    ''' Unlike the text color hover, the background and outline hovers hide the panel whatever diro
    ''' is.
    ''' </summary>
    Private Sub Label5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseEnter
        setumei.Left = Bkcolor.Left
        setumei.Top = Bkcolor.Top + 30
        setumei.Text = "↑背景の色を選択"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next

    End Sub

    Private Sub Bkcolor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bkcolor.MouseEnter
        setumei.Left = Bkcolor.Left
        setumei.Top = Bkcolor.Top + 30
        setumei.Text = "↑背景の色を選択"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next

    End Sub

    Private Sub Label3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Mojicolor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mojicolor.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Bkcolor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bkcolor.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Label4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Rincolor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rincolor.MouseLeave
        setumei.Visible = False
    End Sub
    Private Sub Label4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.MouseEnter
        setumei.Left = Rincolor.Left
        setumei.Top = Rincolor.Top + 30
        setumei.Text = "↑輪郭の色を選択"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next

    End Sub

    Private Sub Rincolor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rincolor.MouseEnter
        setumei.Left = Rincolor.Left - 80
        setumei.Top = Rincolor.Top + 30
        setumei.Text = "輪郭の色を選択↑      ↑線の太さ"
        setumei.BringToFront()
        If stm = 1 Then setumei.Visible = True
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next

    End Sub

    ''' <summary>
    ''' Changing the size does not render by itself; it shows Okbtn so the new size applies on the
    ''' next commit. The keyboard handler below does the same.
    ''' </summary>
    Private Sub Fontszinp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Fontszinp.MouseDown
        If Mojiinp.Text <> "" Then
            Okbtn.Left = 336
            Okbtn.Top = 168
            Okbtn.Visible = True
        End If
    End Sub

    Private Sub Fontszinp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Fontszinp.KeyDown
        If Mojiinp.Text <> "" Then
            Okbtn.Left = 336
            Okbtn.Top = 168
            Okbtn.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Moves the picture while a picture drag is active. X and Y are relative to the picture, which
    ''' moves with each step, so subtracting the grab point gives the step. A grab at (10, 10) with
    ''' an event at (25, 10) moves the picture 15 px right, after which the cursor is again 10 px
    ''' inside it.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim X, Y As Single
        X = EventArgs.X
        Y = EventArgs.Y
        Dim ptrr As System.Drawing.Point
        ptrr = Me.PointToClient(Cursor.Position)
        If DX > 0 And DY > 0 Then
            ' The results pass through the Int16 fields mvX and mvY before they are applied.
            mvX = PictureBox1.Left + (X - DX)
            mvY = PictureBox1.Top + (Y - DY)
            PictureBox1.Left = mvX
            PictureBox1.Top = mvY
            Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
            Gzsize.Top = PictureBox1.Top
            ' The hint follows the cursor 30 px to the right and 20 px up, in form coordinates
            ' from PointToClient.
            setumei.Left = ptrr.X + 30
            setumei.Top = ptrr.Y - 20


        End If
    End Sub

    ''' <summary>
    ''' Ends a picture drag by zeroing DX and DY, which stops MouseMove from moving anything.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        DX = 0 : DY = 0
        Me.Cursor = Cursors.Default
        setumei.Visible = False
        ButtonEx1.Focus()

    End Sub

    ''' <summary>
    ''' Starts a drag on empty form area, first rendering any pending change. The start point goes
    ''' into DX and DY in form coordinates, and the picture origin into pX and pY.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim X, Y As Single
        If Label1.Visible = True Then
            If Okbtn.Visible = True Then
                If Mojiinp.Text = "" Then Exit Sub
                If hoko = 0 Then
                    Call Yokogaki()
                Else
                    Call Tategaki()
                End If
                ButtonEx1.Focus()
            End If
            For Each irocon1 In Me.Controls
                If irocon1.Tag = "irokn" Then irocon1.visible = False
            Next
            X = eventArgs.X
            Y = eventArgs.Y
            DX = X
            DY = Y
            pX = PictureBox1.Left
            pY = PictureBox1.Top
            Me.Cursor = Cursors.SizeAll
            setumei.Text = "ドラッグして画像移動"
            If stm = 1 Then setumei.Visible = True

        End If
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If Label1.Visible = True Then
            DX = 0 : DY = 0
            Me.Cursor = Cursors.Default
            setumei.Visible = False
            ButtonEx1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moves the picture by the cursor's distance from the press point, measured from the saved
    ''' origin. It then keeps at least 20 px of the picture right of the left edge and 40 px below
    ''' the top: width 100 dragged to Left -90 leaves a right edge of 10, under 20, so Left becomes
    ''' 20 - 100 = -80.
    ''' </summary>
    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Label1.Visible = True Then
            Dim X, Y As Single
            X = EventArgs.X
            Y = EventArgs.Y
            If DX > 0 And DY > 0 Then
                PictureBox1.Left = pX + (X - DX)
                PictureBox1.Top = pY + (Y - DY)
                If PictureBox1.Left + PictureBox1.Width < 20 Then PictureBox1.Left = 0 - PictureBox1.Width + 20
                If PictureBox1.Top + PictureBox1.Height < 40 Then PictureBox1.Top = 0 - PictureBox1.Height + 40
                Gzsize.Left = PictureBox1.Left + PictureBox1.Width + 5
                Gzsize.Top = PictureBox1.Top
                setumei.Left = X + 30
                setumei.Top = Y - 20

            End If
        End If
    End Sub

    Private Sub Gzcopy_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gzcopy.MouseLeave
        setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Each Mjk handler sets mjkzr, keeps the four checks exclusive and re-renders if there is
    ''' text; mode 0 also hides the outline color and width controls.
    ''' </summary>
    Private Sub Mjk0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mjk0.MouseDown
        mjkzr = 0
        Mjk0.Checked = True
        Mjk1.Checked = False
        Mjk2.Checked = False
        Mjk3.Checked = False
        Label4.Visible = False
        Rincolor.Visible = False
        Futosacng.Visible = False
        If Mojiinp.Text <> "" Then
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
        End If
    End Sub

    Private Sub Mjk1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mjk1.MouseDown
        mjkzr = 1
        Mjk0.Checked = False
        Mjk1.Checked = True
        Mjk2.Checked = False
        Mjk3.Checked = False
        ' Modes 1 and 2 reveal the outline controls only when text is present, while Mjk3 below
        ' shows them either way.
        If Mojiinp.Text <> "" Then
            Label4.Visible = True
            Rincolor.Visible = True
            Futosacng.Visible = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
        End If
    End Sub

    Private Sub Mjk2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mjk2.MouseDown
        mjkzr = 2
        Mjk0.Checked = False
        Mjk1.Checked = False
        Mjk2.Checked = True
        Mjk3.Checked = False
        If Mojiinp.Text <> "" Then
            Label4.Visible = True
            Rincolor.Visible = True
            Futosacng.Visible = True
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
        End If
    End Sub

    Private Sub Mjk3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mjk3.MouseDown
        mjkzr = 3
        Mjk0.Checked = False
        Mjk1.Checked = False
        Mjk2.Checked = False
        Mjk3.Checked = True
        Label4.Visible = True
        Rincolor.Visible = True
        Futosacng.Visible = True
        If Mojiinp.Text <> "" Then
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The hint text follows diro, so it names the target the panel is editing.
    ''' </summary>
    Private Sub Iromenu_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Iromenu.MouseEnter
        setumei.Left = Iromenu.Left
        setumei.Top = Iromenu.Top - 22
        If diro = 1 Then setumei.Text = "文字の色クリック↓"
        If diro = 2 Then setumei.Text = "背景の色クリック↓"
        If diro = 3 Then setumei.Text = "輪郭(影)の色クリック↓"
        If stm = 1 Then setumei.Visible = True

    End Sub

    Private Sub Makecolor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Makecolor.MouseEnter
        setumei.Left = Makecolor.Left
        setumei.Top = Makecolor.Top + 20
        setumei.Text = "RGBを入力して色を作成"
        If stm = 1 Then setumei.Visible = True

    End Sub

    Private Sub Textr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textr.MouseEnter
        setumei.Left = Textr.Left
        setumei.Top = Makecolor.Top + 20
        setumei.Text = "赤 (0～255)を入力"
        If stm = 1 Then setumei.Visible = True

    End Sub

    Private Sub Textg_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textg.MouseEnter
        setumei.Left = Textg.Left
        setumei.Top = Makecolor.Top + 20
        setumei.Text = "緑 (0～255)を入力"
        If stm = 1 Then setumei.Visible = True

    End Sub

    Private Sub Textb_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textb.MouseEnter
        setumei.Left = Textb.Left
        setumei.Top = Makecolor.Top + 20
        setumei.Text = "青 (0～255)を入力"
        If stm = 1 Then setumei.Visible = True

    End Sub
    ''' <summary>
    ''' Keyboard shortcuts while the hidden button has focus. Ctrl+V loads clipboard text into the
    ''' input box and shows Okbtn without rendering; Ctrl+C copies the picture when copying is
    ''' enabled and an image exists. Ctrl+V returns early, so ctrp is set only for other keys
    ''' pressed with Ctrl.
    ''' </summary>
    Private Sub ButtonEx1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ButtonEx1.KeyDown
        If Label1.Visible = True Then
            Dim bmp As Bitmap
            If e.KeyCode = Keys.V AndAlso e.Control = True Then
                setumei.ForeColor = Color.Black
                ' ContainsText and GetText come from the imported Clipboard class.
                If ContainsText() = True Then
                    Mojiinp.Text = GetText()
                    Okbtn.Left = 336
                    Okbtn.Top = 168
                    Okbtn.Visible = True
                Else
                    MessageBox.Show("貼り付ける文字はありません", "クリップボード", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            ElseIf Gzcopy.Enabled = True AndAlso PictureBox1.Image IsNot Nothing AndAlso e.KeyCode = Keys.C AndAlso e.Control = True Then
                ' The picture is copied to a new bitmap first, and only that copy goes to the
                ' clipboard.
                bmp = New Bitmap(PictureBox1.Image)
                SetImage(bmp)
                Beep()
                setumei.ForeColor = Color.Black
                setumei.Text = "文字画像をクリップボードにコピーしました。"
                setumei.Left = (Me.Width - setumei.Width) / 2
                setumei.Top = Me.Height / 2 - 50
                setumei.Visible = True

            End If
            If (e.Modifiers And Keys.Control) = Keys.Control Then ctrp = 1
        End If

    End Sub

    ''' <summary>
    ''' Any key release clears ctrp and restores the default cursor.
    ''' </summary>
    Private Sub ButtonEx1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ButtonEx1.KeyUp
        ctrp = 0
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toolbar paste, with the same effect as Ctrl+V.
    ''' </summary>
    Private Sub Mjpast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mjpast.Click
        If ContainsText() = True Then
            Mojiinp.Text = GetText()
            Okbtn.Left = 336
            Okbtn.Top = 168
            Okbtn.Visible = True
        Else
            MessageBox.Show("貼り付ける文字はありません", "クリップボード", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub Label6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
    End Sub

    Private Sub Gzcopy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gzcopy.MouseEnter
        setumei.Left = 179
        setumei.Top = 27
        setumei.Text = "クリップボードに文字画像を保存"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Mjpast_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mjpast.MouseEnter
        setumei.Left = 64
        setumei.Top = 27
        setumei.Text = "クリップボードの文字データを貼付↓"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Mjpast_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mjpast.MouseLeave
        setumei.Visible = False
    End Sub

    ''' <summary>
    ''' Drives both hint blinking and font loading, by the state in tm.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fa As FontFamily
        Dim familys As FontFamily()
        Dim fcol As System.Drawing.Text.InstalledFontCollection
        'フォントが利用できるかを示す定数の一覧
        'System.Drawing.FontStyle
        'Bold              太字
        'Italic            斜体
        'Regular           標準(通常)
        'Strikeout         取り消し線
        'Underline         下線
        Dim i As Integer
        Dim fnt As Font
        Dim con21 As Object
        Select Case tm
            Case 0
                tm = 1
                setumei.Visible = True
            Case 1
                tm = 0
                setumei.Visible = False
            Case 2
                setumei.Visible = False
            ' State 3 only advances to 4, so the font list is built on the next tick.
            Case 3
                tm = 4
            Case 4
                ' The timer stops before the enumeration; once the list has items, Activated
                ' leaves it off.
                Timer1.Enabled = False
                fcol = New System.Drawing.Text.InstalledFontCollection()
                'インストールされているフォントのFontFamilyオブジェクトの配列を取得
                familys = fcol.Families
                ' A family is added only if it has a Regular style, so families without one never
                ' appear in the combo box. A temporary 8-point Font is created just to read its
                ' Name and is disposed at once.
                For i = 0 To familys.Length - 1
                    fa = familys(i)
                    'フォントファミリーを取得
                    'Style プロパティが許可している場合にのみ、追加する。
                    If fa.IsStyleAvailable(FontStyle.Regular) Then
                        ' 標準(通常)
                        'フォントの基本レコードによって蓄えられた幅を持つ FontFamily から Font オブジェクトを作成
                        fnt = New System.Drawing.Font(fa, 8.0F)
                        ComboBox1.Items.Add(fnt.Name)
                        fnt.Dispose()


                    End If
                Next
                ' Controls tagged allobj are shown only now, after the list exists; the work boxes
                ' PictureBox2 and PictureBox4 are set to normal size mode and hidden.
                For Each con21 In Me.Controls
                    If con21.Tag = "allobj" Then con21.visible = True
                Next
                PictureBox2.SizeMode = PictureBoxSizeMode.Normal
                PictureBox4.SizeMode = PictureBoxSizeMode.Normal
                PictureBox2.Visible = False
                PictureBox4.Visible = False
                Gzcopy.Visible = True
                Mjkazari.Visible = True
                Mjpast.Visible = True
                setumei.Visible = False
                Me.Cursor = Cursors.Default

        End Select
    End Sub

    ''' <summary>
    ''' Re-enables the timer for states below 3, and while the font list is still empty; after
    ''' loading tm stays 4 and the list is filled, so it is never rebuilt.
    ''' </summary>
    Private Sub Form1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If tm < 3 OrElse ComboBox1.Items.Count = 0 Then Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops the timer whenever the form loses focus; Activated restarts it while loading is
    ''' unfinished.
    ''' </summary>
    Private Sub Form1_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Timer1.Enabled = False
    End Sub


    Private Sub Endd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Endd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only sets the filter and shows the dialog; the file is written in SaveFileDialog1_FileOk.
    ''' </summary>
    Private Sub Savegz_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gzsave.Click
        SaveFileDialog1.Filter = "PNG形式|*.png|JPEG形式|*.jpeg|JPG形式|*.jpg|GIF形式|*.gif|BMP形式|*.bmp"
        SaveFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enforces a minimum size of 800 by 600 once the user finishes resizing.
    ''' </summary>
    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Me.Width < 800 Then Me.Width = 800
        If Me.Height < 600 Then Me.Height = 600
    End Sub

    ''' <summary>
    ''' The prompt text is removed on the first click, so it never reaches a render.
    ''' </summary>
    Private Sub Mojiinp_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Mojiinp.MouseDown
        If Mojiinp.Text = "ここをクリックして文字入力。" Then
            Mojiinp.Text = ""
            Okbtn.Visible = False
        End If
    End Sub

    Private Sub Gzsave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gzsave.MouseEnter
        setumei.Left = 121
        setumei.Top = 27
        setumei.Text = "文字画像を保存"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Mjkazari_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mjkazari.MouseEnter
        setumei.Left = 238
        setumei.Top = 27
        setumei.Text = "文字に輪郭や影をつける"
        If stm = 1 Then setumei.Visible = True
    End Sub

    Private Sub Mjkazari_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mjkazari.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Gzsave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gzsave.MouseLeave
        setumei.Visible = False
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click
        ' manualm.html is looked up in the application's base folder and passed to Process.Start.
        System.Diagnostics.Process.Start(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "manualm.html"))
    End Sub

    ''' <summary>
    ''' Any change to the width re-renders at once when there is text.
    ''' </summary>
    Private Sub Futosacng_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Futosacng.MouseDown
        For Each irocon1 In Me.Controls
            If irocon1.Tag = "irokn" Then irocon1.visible = False
        Next
        If Mojiinp.Text <> "" Then
            If hoko = 0 Then
                Call Yokogaki()
            Else
                Call Tategaki()
            End If
        End If
        ButtonEx1.Focus()
    End Sub

    ''' <summary>
    ''' Entering the picture hides the hint and the panel if the hint is showing, and gives focus to
    ''' the hidden button so Ctrl+C works while hovering.
    ''' </summary>
    Private Sub PictureBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        If setumei.Visible = True Then
            For Each irocon1 In Me.Controls
                If irocon1.Tag = "irokn" Then irocon1.visible = False
            Next
            setumei.Visible = False
        End If
        ButtonEx1.Focus()
    End Sub
End Class
