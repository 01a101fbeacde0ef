' Shows an about form that can switch to scrolling credit lines up through a band with a gradient
' fill, drawn in a font loaded from an embedded resource. Load reads the credit text, copies the
' font bytes into unmanaged memory and adds them to the private font collection. FormClosed
' disposes the collection before it frees that memory. Button1 turns the credit flag on, sets each
' line's starting height and starts the timer. Each tick moves the lines up one pixel and
' repaints, and Button4 undoes all of this.
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Public Class About

    Dim num As Integer = 0
    ''' <summary>
    ''' Vertical pixel position for each credit line, with the same index as scrtxt.
    ''' </summary>
    Dim ypos(100) As Integer
    ''' <summary>
    ''' Height a line is sent back to after it scrolls past the top, so the list wraps around.
    ''' </summary>
    Dim bt As Integer
    Dim scrtxt() As String
    ' The private font's data, which must stay allocated while the collection uses it.
    Dim font_data As IntPtr

    Public privateFontCollection As PrivateFontCollection = New PrivateFontCollection()

    Public FamilyName As String
    Public credit

    Private Sub readscr()
        'reads the text resource and stores in array scrtxt
        Dim scrtxt_t As String = My.Resources.scrolltxt
        ' Splits on carriage returns only, so a line feed after one stays at the start of the next
        ' line.
        Dim lstr() As String = scrtxt_t.Split(New Char() {vbCr})
        Dim i As Integer

        ' For example, three lines of text leave num at 2.
        For i = 0 To lstr.GetUpperBound(0)
            scrtxt = lstr
            num = i
            ypos(num) = ypos(num) + 300
        Next
    End Sub

    Private Sub About_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim gr As Graphics = e.Graphics

        ' The band runs from y 150 to 475, the same vertical span as the gradient.
        Dim mainrect As Rectangle = New Rectangle(0, 150, Me.ClientSize.Width, 325)

        Dim start As Point = New Point((Me.ClientSize.Width - 1) \ 2, 150)
        Dim [end] As Point = New Point((Me.ClientSize.Width - 1) \ 2, 475)

        Dim Colors As Color() = New Color() {Color.White, Color.Black, Color.Black, Color.White}
        ' Over the 325 pixel band, the text fades between white and black across about 49 pixels
        ' at the top and bottom, so lines fade in and out at its edges.
        Dim Positions As Single() = New Single() {0.0F, 0.15F, 0.85F, 1.0F}
        Dim blend As ColorBlend = New ColorBlend()

        blend.Colors = Colors        'pass the color array to blend object
        blend.Positions = Positions  'pass the positions array to blend object


        Dim imagerect As Rectangle = New Rectangle(100, 40, 200, 66)

        Using BrushGradient As New LinearGradientBrush(start, [end], Color.White, Color.White)
            BrushGradient.InterpolationColors = blend

            Dim img = My.Resources.re_logo

            If credit = True Then
                'Credits Section
                Dim myFont As Font = New Font(privateFontCollection.Families(0), 12, FontStyle.Regular)
                For i As Integer = 1 To num - 1
                    ' Only lines at y 430 or above are drawn, so lines first appear inside the
                    ' band.
                    If ypos(i) <= (115 + 315) Then
                        Dim stringFormat As StringFormat = New StringFormat()
                        stringFormat.Alignment = StringAlignment.Center
                        stringFormat.LineAlignment = StringAlignment.Near
                        gr.DrawString(scrtxt(i), myFont, BrushGradient, Me.Width / 2, ypos(i), stringFormat)
                    End If
                    ' Once a line reaches y 115 it jumps to bt, below all other lines, and scrolls
                    ' up again.
                    If ypos(i) <= 115 Then
                        ypos(i) = bt
                    End If
                Next
                myFont.Dispose()
            End If

            ' For example, a form 400 pixels wide gives 400 / 2 / 4 - 6 = 44, so the logo is drawn
            ' at x 39.
            Dim z As Integer = Me.Width / 2 / 4 - (12 \ 2)
            gr.DrawImage(img, z - 5, 4)
            img.Dispose()

        End Using
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        'Text Renderer Timer

        If credit = True Then
            For i As Integer = 1 To num - 1
                ' Lines move one pixel per tick, so the timer interval sets the scroll speed.
                ypos(i) = ypos(i) - 1
            Next
            Me.Refresh()
        End If

    End Sub

    Private Sub About_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        readscr()
        '-----------

        Dim fdata As Byte()

        Dim fstream As System.IO.Stream

        fstream = New System.IO.MemoryStream(My.Resources.segoepr)

        ' The unmanaged copy exists because AddMemoryFont takes a pointer, and FormClosed frees
        ' it.
        font_data = Marshal.AllocCoTaskMem(fstream.Length)

        fdata = New Byte((fstream.Length)) {}

        fstream.Read(fdata, 0, fstream.Length)
        Marshal.Copy(fdata, 0, font_data, fstream.Length)

        ' Paint uses Families(0) for the credits, so this must load before the credits are shown.
        ' font_data is freed when the form closes, after the collection.
        privateFontCollection.AddMemoryFont(font_data, fstream.Length)

        fstream.Close()

        '-----------
    End Sub

    Private Sub About_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        privateFontCollection.Dispose()
        Marshal.FreeCoTaskMem(font_data)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        'Donate button
        Process.Start("https://www.paypal.com/cgi-bin/webscr?cmd=_s-xclick&hosted_button_id=YOUR_BUTTON_ID")
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        'if credits then show credits
        TextBox1.Visible = False

        Timer1.Start()

        credit = True

        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = True

        ' Lines start at y 300 and sit 20 pixels apart up to index 71 (y 1700), which puts bt at
        ' 1710.
        ypos(1) = 300
        Dim d As Integer = 2

        Do Until d = 72
            ypos(d) = ypos(d - 1) + 20
            d += 1
        Loop
        bt = ypos(d - 1) + 10


    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        'If credits then get back to about
        Dim myGraphics As System.Drawing.Graphics
        myGraphics = Me.CreateGraphics()
        ' Clears the visible window at once so no credit text stays on screen before the refresh.
        myGraphics.Clear(Color.White)
        myGraphics.Dispose()

        ' With the flag off, Paint skips the credits and the timer tick does nothing.
        credit = False

        Button1.Visible = True
        Button2.Visible = True
        Button3.Visible = True
        Button4.Visible = False

        Timer1.Stop()

        TextBox1.Visible = True
        Me.Refresh()

    End Sub

End Class
