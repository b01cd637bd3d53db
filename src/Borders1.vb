''' <summary>
''' Dialog for choosing one of three border styles, each shown as a small preview box. Clicking a
''' preview gives it a Fixed3D border and sets the other two to FixedSingle. The click also writes
''' 1, 2 or 3 into the shared Borderstyle1 at once, so the close button has nothing left to save.
''' Each preview's Paint handler calls its own RedrawPlot routine, which draws two, three or four
''' sides of the same 70-pixel square.
''' </summary>
Friend Class Borders1
    Private Sub Borders1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preview for the stored style starts out marked, the first one otherwise. Borderstyle1
        ' is not set here, so it keeps its earlier value until a preview is clicked.
        _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        _Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        If Borderstyle1 = 2 Then
            _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            _Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ElseIf Borderstyle1 = 3 Then
            _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            _Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        End If

        ' Forces each preview to repaint, so its Paint handler draws the outline inside the new
        ' border.
        _Picture1_0.Refresh()
        _Picture1_1.Refresh()
        _Picture1_2.Refresh()

    End Sub

    ''' <summary>
    ''' Clears to white and draws with a one-pixel black solid pen in pixel units. It draws the
    ''' bottom edge from (15,85) to (85,85) and the left edge from (15,15) to (15,85), forming an L.
    ''' The pen is made on each call and disposed before returning.
    ''' </summary>
    Sub RedrawPlot0(ByVal gr1 As System.Drawing.Graphics)

        gr1.Clear(System.Drawing.Color.White)
        gr1.PageUnit = System.Drawing.GraphicsUnit.Pixel
        Dim whitePen As System.Drawing.Pen
        whitePen = New System.Drawing.Pen(System.Drawing.Color.Black, 1.0!)
        whitePen.Width = 1
        whitePen.DashStyle = Drawing2D.DashStyle.Solid

        gr1.DrawLine(whitePen, 15, 85, 85, 85)
        gr1.DrawLine(whitePen, 15, 15, 15, 85)
        whitePen.Dispose()

    End Sub
    Sub RedrawPlot1(ByVal gr2 As System.Drawing.Graphics)

        gr2.Clear(System.Drawing.Color.White)
        gr2.PageUnit = System.Drawing.GraphicsUnit.Pixel
        Dim whitePen As System.Drawing.Pen
        whitePen = New System.Drawing.Pen(System.Drawing.Color.Black, 1.0!)
        whitePen.Width = 1
        whitePen.DashStyle = Drawing2D.DashStyle.Solid

        gr2.DrawLine(whitePen, 15, 85, 85, 85)
        gr2.DrawLine(whitePen, 15, 15, 15, 85)
        ' Adds the right edge at x 85, giving a box open at the top.
        gr2.DrawLine(whitePen, 85, 15, 85, 85)
        whitePen.Dispose()

    End Sub
    Sub RedrawPlot2(ByVal gr3 As System.Drawing.Graphics)

        gr3.Clear(System.Drawing.Color.White)
        gr3.PageUnit = System.Drawing.GraphicsUnit.Pixel
        Dim whitePen As System.Drawing.Pen
        whitePen = New System.Drawing.Pen(System.Drawing.Color.Black, 1.0!)
        whitePen.Width = 1
        whitePen.DashStyle = Drawing2D.DashStyle.Solid

        gr3.DrawLine(whitePen, 15, 85, 85, 85)
        gr3.DrawLine(whitePen, 15, 15, 15, 85)
        gr3.DrawLine(whitePen, 85, 15, 85, 85)
        ' The top edge at y 15 closes the square, so this preview shows all four sides.
        gr3.DrawLine(whitePen, 15, 15, 85, 15)
        whitePen.Dispose()

    End Sub
    ''' <summary>
    ''' Preview 0 stands for style 1, preview 1 for style 2 and preview 2 for style 3, matching the
    ''' values tested in the Load handler.
    ''' </summary>
    Private Sub _Picture1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Picture1_0.Click
        _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        _Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Borderstyle1 = 1

    End Sub
    Private Sub _Picture1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Picture1_1.Click
        _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        _Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Borderstyle1 = 2
    End Sub

    Private Sub _Picture1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Picture1_2.Click
        _Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        _Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Borderstyle1 = 3
    End Sub

    Private Sub _SSCommand1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _SSCommand1_0.Click
        ' Closes without setting anything. Borderstyle1 already holds the last clicked style, or
        ' its earlier value if no preview was clicked.
        Me.Close()
    End Sub

    Private Sub Borders1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub _Picture1_0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _Picture1_0.MouseDown

    End Sub

    Private Sub _Picture1_0_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _Picture1_0.Paint
        ' The outline is drawn on every Paint, so it returns whenever the box is invalidated.
        Call RedrawPlot0(e.Graphics)
    End Sub


    Private Sub _Picture1_1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _Picture1_1.Paint
        Call RedrawPlot1(e.Graphics)
    End Sub


    Private Sub _Picture1_2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _Picture1_2.Paint
        Call RedrawPlot2(e.Graphics)
    End Sub

End Class
