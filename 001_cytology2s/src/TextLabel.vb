''' <summary>
''' Shows a piece of text as a small borderless floating window that the user can drag with the left
''' mouse button. The class wraps a form that holds one auto-sized label. Each Show overload first
''' applies any text and colors it was given, then calls showform to fit the form to the label and
''' display it, and only then positions the form. Overloads without coordinates reuse the position
''' last stored through X or Y. After Dispose, both inner controls are Nothing, so the instance
''' cannot be shown again.
''' </summary>
Public Class TextLabel

    Private form01 As System.Windows.Forms.Form
    Private WithEvents label01 As New System.Windows.Forms.Label

    ''' <summary>
    ''' The owner is assigned straight to Form.Owner, so the tag stays above that window. The form
    ''' starts with no border, no caption text and no taskbar entry. The stored position starts at
    ''' 0,0.
    ''' </summary>
    Sub New(ByVal ow As Object)

        label01.Location = New System.Drawing.Point(0, 0)
        label01.AutoSize = True
        label01.ForeColor = Drawing.Color.Black
        label01.BackColor = Drawing.Color.Transparent
        form01 = New System.Windows.Forms.Form
        form01.BackColor = Drawing.Color.Yellow
        form01.ShowIcon = False
        form01.Text = ""
        form01.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        form01.MinimumSize = New Drawing.Size(12, 12)
        form01.Controls.Add(label01)
        form01.ShowInTaskbar = False
        form01.Owner = ow
        e_x = 0
        e_y = 0

    End Sub

    ''' <summary>
    ''' Disposes the label, then closes and disposes the form. Any later call on this instance fails
    ''' because both fields are then Nothing.
    ''' </summary>
    Public Sub Dispose()

        label01.Dispose()
        label01 = Nothing

        form01.Close()
        form01.Dispose()
        form01 = Nothing

    End Sub

    Public Property Text() As String
        Get
            Return label01.Text
        End Get
        Set(ByVal value As String)
            label01.Text = value
        End Set
    End Property

    Public Property Padding() As System.Windows.Forms.Padding
        Get
            Return label01.Padding
        End Get
        Set(value As System.Windows.Forms.Padding)
            label01.Padding = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the position last requested through the X and Y setters. Show overloads that take no
    ''' coordinates put the form back here, including after a drag, because dragging also goes
    ''' through those setters.
    ''' </summary>
    Dim e_x, e_y As Integer

    Public Property X() As Integer
        Get
            Return form01.Left
        End Get
        Set(ByVal value As Integer)
            e_x = value
            form01.Left = value
        End Set
    End Property

    Public Property Y() As Integer
        Get
            Return form01.Top
        End Get
        Set(ByVal value As Integer)
            e_y = value
            form01.Top = value
        End Set
    End Property

    Public Property BackColor() As System.Drawing.Color
        Get
            Return form01.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            form01.BackColor = value
        End Set
    End Property

    Public Property ForeColor() As System.Drawing.Color
        Get
            Return label01.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            label01.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Position is applied after showform, so the default start location the form picks when it
    ''' first appears does not override it.
    ''' </summary>
    Public Overloads Sub Show()

        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    Public Overloads Sub Show(ByVal str As String)

        label01.Text = str
        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    ''' <summary>
    ''' Assigning through X and Y rather than Left and Top also records the new position, so a later
    ''' plain Show reopens the tag here.
    ''' </summary>
    Public Overloads Sub Show(ByVal px As Integer, ByVal py As Integer, ByVal str As String)

        label01.Text = str
        showform()
        X = px
        Y = py

    End Sub

    Public Overloads Sub Show(ByVal px As Integer, ByVal py As Integer, ByVal str As String, ByVal bc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        showform()
        X = px
        Y = py

    End Sub

    Public Overloads Sub Show(ByVal px As Integer, ByVal py As Integer, ByVal str As String, ByVal bc As System.Drawing.Color, ByVal fc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        label01.ForeColor = fc
        showform()
        X = px
        Y = py

    End Sub

    Public Overloads Sub Show(ByVal str As String, ByVal bc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    Public Overloads Sub Show(ByVal str As String, ByVal bc As System.Drawing.Color, ByVal fc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        label01.ForeColor = fc
        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    Public Overloads Sub Show(ByVal bc As System.Drawing.Color)

        form01.BackColor = bc
        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    Public Overloads Sub Show(ByVal bc As System.Drawing.Color, ByVal fc As System.Drawing.Color)

        form01.BackColor = bc
        label01.ForeColor = fc
        showform()
        form01.Left = e_x
        form01.Top = e_y

    End Sub

    Public Overloads Sub Show(ByVal p As System.Drawing.Point, ByVal str As String)

        label01.Text = str
        showform()
        X = p.X
        Y = p.Y

    End Sub

    Public Overloads Sub Show(ByVal p As System.Drawing.Point, ByVal str As String, ByVal bc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        showform()
        X = p.X
        Y = p.Y

    End Sub

    Public Overloads Sub Show(ByVal p As System.Drawing.Point, ByVal str As String, ByVal bc As System.Drawing.Color, ByVal fc As System.Drawing.Color)

        label01.Text = str
        form01.BackColor = bc
        label01.ForeColor = fc
        showform()
        X = p.X
        Y = p.Y

    End Sub

    Public Sub Hide()

        form01.Hide()

    End Sub

    ''' <summary>
    ''' Counts line feeds in the text to choose how to set the height. The width always copies the
    ''' label's auto-sized width.
    ''' </summary>
    Private Sub showform()

        Dim count As Integer = 0
        For cnt As Integer = 0 To label01.Text.Length - 1
            If label01.Text.Chars(cnt) = ControlChars.Lf Then
                count += 1
            End If
        Next

        Select Case count
            Case 0
                ' For a single line, the height is one font line plus the vertical padding. For
                ' example, a font height of 15.3 rounds to 15, and padding of 2 and 2 gives 19.
                ' The form's 12×12 minimum size keeps very small results from shrinking it
                ' further.
                form01.Height = CInt(label01.Font.GetHeight()) + Padding.Top + label01.Padding.Bottom

            Case 1
                ' With exactly one line feed, the rounded line height is doubled before padding is
                ' added. For example, (15 × 2) + 2 + 2 = 34.
                form01.Height = CInt(label01.Font.GetHeight()) * 2 + label01.Padding.Top + label01.Padding.Bottom

            Case Else
                ' With two or more line feeds, the label's own auto-sized height is used.
                form01.Height = label01.Height
        End Select

        form01.Width = label01.Width

        form01.Show()

    End Sub

    ''' <summary>
    ''' The mouse coordinates are relative to the label, which sits at the form's origin. Shifting
    ''' the form by the offset from the press point keeps the grabbed spot under the cursor. For
    ''' example, pressing at (5,5) and moving to (12,7) moves the form 7 right and 2 down.
    ''' </summary>
    Private Sub label01_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles label01.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            X += e.X - mousePoint.X
            Y += e.Y - mousePoint.Y
        End If
    End Sub
    Private mousePoint As System.Drawing.Point
    Private preCursor As System.Windows.Forms.Cursor

    ''' <summary>
    ''' Records where inside the label the button was pressed, which the move handler uses as the
    ''' drag anchor. Also saves the current cursor before switching to the four-way move cursor.
    ''' </summary>
    Private Sub label01_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles label01.MouseDown
        mousePoint = New Point(e.X, e.Y)
        preCursor = Cursor.Current
        Cursor.Current = Cursors.SizeAll
    End Sub

End Class
