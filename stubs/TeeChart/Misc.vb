' Stand-in for the outside chart control Steema.TeeChart, which no package registry serves here.
' It is a plain re-write of only the members this program calls, not the vendor's library.
' This file: image export (clipboard, files), the export and chart editor dialogs, and the
' polynomial fitting function.
Imports GDI = System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Linq

Namespace Steema.TeeChart.Export

    Public Class ImageExportFormat
        Private ReadOnly chartOwner As Chart

        Friend Sub New(chartOwner As Chart)
            Me.chartOwner = chartOwner
        End Sub

        Public Sub CopyToClipboard()
            ' Not disposed: the clipboard may read the image later.
            Clipboard.SetImage(chartOwner.ToBitmap(chartOwner.Width, chartOwner.Height))
        End Sub
    End Class

    Public Class ImageExport
        Friend Sub New(chartOwner As Chart)
            Bitmap = New ImageExportFormat(chartOwner)
        End Sub

        Public ReadOnly Property Bitmap As ImageExportFormat
    End Class

    Public Class Exports
        Friend Sub New(chartOwner As Chart)
            Image = New ImageExport(chartOwner)
        End Sub

        Public ReadOnly Property Image As ImageExport
    End Class

End Namespace

Namespace Steema.TeeChart.Editors.Export

    ' A small dialog: pick a format and size, then save the chart's bitmap or copy it.
    Public Class ExportEditor
        Inherits Form

        Private ReadOnly chartOwner As Chart
        Private ReadOnly formatBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Left = 90, .Top = 12, .Width = 150}
        Private ReadOnly widthBox As New NumericUpDown With {.Left = 90, .Top = 44, .Width = 70, .Minimum = 16, .Maximum = 10000}
        Private ReadOnly heightBox As New NumericUpDown With {.Left = 170, .Top = 44, .Width = 70, .Minimum = 16, .Maximum = 10000}
        ''' <summary>
        ''' Only these five raster formats are offered; the TeeChart export dialog also lists vector
        ''' and data formats such as PDF, SVG and XML, which this stub does not provide.
        ''' </summary>
        Private Shared ReadOnly formats As ImageFormat() = {ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Jpeg, ImageFormat.Gif, ImageFormat.Tiff}
        Private Shared ReadOnly extensions As String() = {"png", "bmp", "jpg", "gif", "tif"}

        Public Sub New(c As Chart)
            chartOwner = c
            Text = "Export"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New GDI.Size(260, 120)
            formatBox.Items.AddRange({"PNG", "Bitmap", "JPEG", "GIF", "TIFF"})
            formatBox.SelectedIndex = 0
            widthBox.Value = Math.Min(10000, c.Width)
            heightBox.Value = Math.Min(10000, c.Height)
            Dim save As New Button With {.Text = "Save...", .Left = 10, .Top = 82, .Width = 75}
            Dim copy As New Button With {.Text = "Copy", .Left = 92, .Top = 82, .Width = 75}
            Dim close As New Button With {.Text = "Close", .Left = 174, .Top = 82, .Width = 75, .DialogResult = DialogResult.Cancel}
            AddHandler save.Click, AddressOf SaveClick
            AddHandler copy.Click, Sub() Clipboard.SetImage(chartOwner.ToBitmap(CInt(widthBox.Value), CInt(heightBox.Value)))
            AddHandler close.Click, Sub() Me.Close()
            CancelButton = close
            Controls.AddRange({New Label With {.Text = "Format:", .Left = 10, .Top = 15, .Width = 75},
                               New Label With {.Text = "Size:", .Left = 10, .Top = 47, .Width = 75},
                               formatBox, widthBox, heightBox, save, copy, close})
        End Sub

        Private Sub SaveClick(sender As Object, e As EventArgs)
            Dim i As Integer = formatBox.SelectedIndex
            Using dlg As New SaveFileDialog With {.Filter = formatBox.Text & " files|*." & extensions(i), .DefaultExt = extensions(i)}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Using bmp = chartOwner.ToBitmap(CInt(widthBox.Value), CInt(heightBox.Value))
                    bmp.Save(dlg.FileName, formats(i))
                End Using
            End Using
        End Sub
    End Class

End Namespace

Namespace Steema.TeeChart.Editors

    ' The chart editor stand-in: header text, legend on/off and which series show.
    Friend Class ChartEditor
        Inherits Form

        ''' <summary>
        ''' The TeeChart chart editor is a full multi-page editor for series, axes, titles, walls
        ''' and more; this stub edits only the header, legend visibility and which series are
        ''' active.
        ''' </summary>
        Public Sub New(c As Chart)
            Text = "Chart Editor"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New GDI.Size(300, 260)
            Dim header As New TextBox With {.Left = 80, .Top = 12, .Width = 205, .Text = c.Header.Text}
            Dim legend As New CheckBox With {.Left = 10, .Top = 42, .Width = 200, .Text = "Show legend", .Checked = c.Legend.Visible}
            Dim series As New CheckedListBox With {.Left = 10, .Top = 70, .Width = 275, .Height = 140, .CheckOnClick = True}
            For i As Integer = 0 To c.SeriesList.Count - 1
                Dim s As Styles.Series = c.SeriesList(i)
                series.Items.Add(If(String.IsNullOrEmpty(s.Title), "Series" & (i + 1), s.Title), s.Active)
            Next
            Dim ok As New Button With {.Text = "OK", .Left = 130, .Top = 222, .Width = 75, .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Cancel", .Left = 210, .Top = 222, .Width = 75, .DialogResult = DialogResult.Cancel}
            AddHandler ok.Click,
                Sub()
                    c.Header.Text = header.Text
                    c.Header.Visible = header.Text <> ""
                    c.Legend.Visible = legend.Checked
                    For i As Integer = 0 To c.SeriesList.Count - 1
                        c.SeriesList(i).Active = series.GetItemChecked(i)
                    Next
                End Sub
            AcceptButton = ok
            CancelButton = cancel
            Controls.AddRange({New Label With {.Text = "Header:", .Left = 10, .Top = 15, .Width = 65}, header, legend, series, ok, cancel})
        End Sub
    End Class

End Namespace

Namespace Steema.TeeChart.Functions

    ' A function fills the series it is set on from that series' DataSource series.
    Public Class [Function]
        Inherits System.ComponentModel.Component

        Friend Series As Styles.Series

        Public Property Chart As Chart
        Public Property Period As Double

        Friend Overridable Sub Refill()
        End Sub
    End Class

    ' Least-squares polynomial of degree PolyDegree through the source points; the series gets
    ' the fitted curve.
    Public Class PolyFitting
        Inherits [Function]

        Private coefficients As Double() = {}

        Public Property Factor As Double = 1
        Public Property PolyDegree As Integer = 2

        ' The x^index term of the fitted polynomial.
        Public Function Coefficient(index As Integer) As Double
            Return If(index >= 0 AndAlso index < coefficients.Length, coefficients(index), 0)
        End Function

        Friend Overrides Sub Refill()
            Recalculate()
        End Sub

        Public Sub Recalculate()
            If Series Is Nothing Then Return
            Dim source As Styles.Series = TryCast(Series.DataSource, Styles.Series)
            Dim xs As New List(Of Double), ys As New List(Of Double)
            If source IsNot Nothing Then
                For i As Integer = 0 To source.Count - 1
                    If source.IsNull(i) Then Continue For
                    xs.Add(source.XValues(i))
                    ys.Add(source.YValues(i))
                Next
            End If
            Dim n As Integer = Math.Max(0, PolyDegree) + 1
            coefficients = New Double(n - 1) {}
            Series.Clear()
            If xs.Count < n Then Return
            ' Normal equations A c = b, solved by Gaussian elimination with partial pivoting.
            Dim a(n - 1, n) As Double
            For k As Integer = 0 To xs.Count - 1
                For r As Integer = 0 To n - 1
                    For c As Integer = 0 To n - 1
                        a(r, c) += Math.Pow(xs(k), r + c)
                    Next
                    a(r, n) += ys(k) * Math.Pow(xs(k), r)
                Next
            Next
            For col As Integer = 0 To n - 1
                Dim pivot As Integer = col
                For r As Integer = col + 1 To n - 1
                    If Math.Abs(a(r, col)) > Math.Abs(a(pivot, col)) Then pivot = r
                Next
                If Math.Abs(a(pivot, col)) < 1.0E-300 Then Return
                For c As Integer = 0 To n
                    Dim t As Double = a(col, c) : a(col, c) = a(pivot, c) : a(pivot, c) = t
                Next
                For r As Integer = 0 To n - 1
                    If r = col Then Continue For
                    Dim f As Double = a(r, col) / a(col, col)
                    For c As Integer = col To n
                        a(r, c) -= f * a(col, c)
                    Next
                Next
            Next
            For r As Integer = 0 To n - 1
                coefficients(r) = a(r, n) / a(r, r)
            Next
            Dim lo As Double = xs.Min(), hi As Double = xs.Max()
            Const steps As Integer = 100
            For i As Integer = 0 To steps
                Dim x As Double = lo + (hi - lo) * i / steps
                Dim y As Double = 0
                For r As Integer = n - 1 To 0 Step -1
                    y = y * x + coefficients(r)
                Next
                Series.Add(x, y, "", GDI.Color.Empty)
            Next
        End Sub
    End Class

End Namespace
