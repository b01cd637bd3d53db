' Builds a TAS volcanic rock classification diagram on a TeeChart chart. When bFirstClassDiagram
' is True, TASVolcanic2 clears the DrawLine2 tool and recreates the field boundaries as
' fixed-coordinate line segments. On every call it writes the letter-to-rock-name legend into
' DataGridView2. When bPrintClassDiagram is True it also places one letter label per field: each
' position goes to pixels through ConvXtoPix2 and ConvYtoPix2, back to axis values through
' Points1, and then to InitClassLabel. The label arrays and CurrentLabelNumber are form fields, so
' their values outlive the call.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports System.Drawing.Drawing2D

Partial Public Class XYGraph1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Mode switches read by TASVolcanic2. The first gates rebuilding the boundary lines and the
	''' second gates placing the lettered labels; the legend grid is filled whatever their values.
	''' </summary>
	Private bFirstClassDiagram, bPrintClassDiagram As Boolean
	''' <summary>
	''' Pen colour applied to DrawLine2 before the boundary segments are created.
	''' </summary>
	Private lDiagramLineColor2 As Color
	''' <summary>
	''' Set to 19 by TASVolcanic2 when labels are placed, the highest slot it fills in the label
	''' arrays.
	''' </summary>
	Private CurrentLabelNumber As Integer
	''' <summary>
	''' Pixel positions of the class labels, indexed by label slot. Bounds 0 to 19 give 20 slots,
	''' and TASVolcanic2 writes slots 1, 2 and 4 to 19.
	''' </summary>
	Private PixelX(19), PixelY(19) As Single
	''' <summary>
	''' Axis values recovered from PixelX and PixelY through Points1, kept as Double in the same
	''' slots.
	''' </summary>
	Private ClassX(19), ClassY(19) As Double

#Region "Volcanic Rock Classification of Streckeisen (1978)"
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'VOLCANIC ROCK CLASSIFICATION OF STRECKEISEN(1978)
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Public Sub TASVolcanic2()
		' Any run-time error jumps to the Err_Renamed label at the end and the sub returns
		' quietly, so lines or grid rows created before the failure stay in place.
		On Error GoTo Err_Renamed
		'TAS Volcanic Streckeisen(1978)
      If (bFirstClassDiagram = True) Then
			' Single locals for one segment's endpoints; each block reassigns all four before
			' creating its line item.
			Dim x1, y1, x2, y2 As Single

			DrawLine2.Pen.Color = lDiagramLineColor2
			DrawLine2.Pen.Width = 1

			DrawLine2.Active = True
			' Drawn boundaries cannot be selected by the user.
			DrawLine2.EnableSelect = False
			' Clearing first means a repeated call with bFirstClassDiagram True replaces the
			' previous segments instead of stacking a second copy on the chart.
			DrawLine2.Lines.Clear()


			'Shifted Left
			x1 = 100 - 55 'Total=100
			y1 = 0
			x2 = 100 - 55 'Total=100
			y2 = 3
			' X values are written as 100 minus an offset, so this segment runs vertically at x =
			' 45 from y = 0 to y = 3. The DrawLineItem constructor is given DrawLine2 and the With
			' block only sets the endpoints; nothing else here adds the item to the tool.
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			' Repeated after each segment; it turns off drawing new lines with the mouse on this
			' tool.
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 55 'Total-15
			y1 = 3
			x2 = 100 - 59 'Total-15
			y2 = 3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 59 'Total-15
			y1 = 3
			x2 = 100 - 59 'Total-15
			y2 = 0
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'A
			x1 = 100 - 59 'Total-15
			y1 = 3
			x2 = 100 - 59 'Total-15
			y2 = 7
			' Pen style switches to Dash only around this segment, the vertical at x = 41 from y =
			' 3 to y = 7, and is set back to Solid straight after so segments created later use
			' the solid pen.
			DrawLine2.Pen.Style = DashStyle.Dash
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False
			DrawLine2.Pen.Style = DashStyle.Solid
			'A

			'Shifted Left
			x1 = 100 - 48 'Total-15
			y1 = 0
			x2 = 100 - 48 'Total-15
			y2 = 5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 48 'Total-15
			y1 = 5
			x2 = 100 - 55 'Total-15
			y2 = 5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 43 'Total-20
			y1 = 0
			x2 = 100 - 43 'Total-20
			' Ends at (57, 5.9). That exact vertex recurs in several later segments, so all of
			' them must be edited together to keep the boundaries joined.
			y2 = 5.9
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 37 'Total-20
			y1 = 0
			x2 = 100 - 37 'Total-20
			y2 = 7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'OLD (+x)
			x1 = 100 - 37 'Total-20
			' Slanted join from (63, 7) down to (57, 5.9), connecting the tops of the verticals at
			' x = 63 and x = 57.
			y1 = 7
			x2 = 100 - 43 'Total-20
			y2 = 5.9
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			' Starts on the x axis at 100 - 23 = 77 and rises to (69, 8), the vertex picked up by
			' the next segment and by the one coming down from (71.8, 13.5).
			x1 = 100 - 23 'Total-20
			y1 = 0
			x2 = 100 - 31 'Total-20
			y2 = 8
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 31 'Total-20
			y1 = 8
			x2 = 100 - 37 'Total-20
			y2 = 7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			'Changable Labels Shift-ETC
			'E5
			x1 = 100 - 47.5 'Total-20
			' Segments are not grouped by field. This one, from (52.5, 14) to (48.4, 11.5), is
			' created again further down, and a repeat simply draws over the same path.
			y1 = 14
			x2 = 100 - 51.6 'Total-20
			y2 = 11.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'E6
			x1 = 100 - 43 'Total-20
			y1 = 5.9
			x2 = 100 - 37 'Total-20
			y2 = 7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			' Same path as the earlier segment from (52, 5) to (45, 5) with its ends swapped;
			' direction makes no difference to what is drawn.
			x1 = 100 - 55 'Total-20
			y1 = 5
			x2 = 100 - 48 'Total-20
			y2 = 5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 48 'Total-20
			y1 = 5
			' From (52, 5) to (49.4, 7.3). 100 - 50.6 gives the x of a vertex that several
			' segments in this block start or end on.
			x2 = 100 - 50.6 'Total-20
			y2 = 7.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 48 'Total-20
			y1 = 5
			x2 = 100 - 43 'Total-20
			y2 = 5.9
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 43 'Total-20
			y1 = 5.9
			x2 = 100 - 47 'Total-20
			y2 = 9.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 47 'Total-20
			y1 = 9.3
			x2 = 100 - 50.6 'Total-20
			y2 = 7.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 43 'Total-20
			y1 = 5.9
			x2 = 100 - 37 'Total-20
			y2 = 7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 37 'Total-20
			y1 = 7
			x2 = 100 - 42.4 'Total-20
			y2 = 11.7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 42.4 'Total-20
			y1 = 11.7
			x2 = 100 - 47 'Total-20
			y2 = 9.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			' Horizontal from (37, 3) to (45, 3), the lower edge whose left end is reached again
			' by the closing segment of the left-hand outline.
			x1 = 100 - 63 'Total-20
			y1 = 3
			x2 = 100 - 55 'Total-20
			y2 = 3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 55 'Total-20
			y1 = 3
			x2 = 100 - 55 'Total-20
			y2 = 5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 55 'Total-20
			y1 = 5
			x2 = 100 - 50.6 'Total-20
			y2 = 7.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 50.6 'Total-20
			y1 = 7.3
			x2 = 100 - 55 'Total-20
			y2 = 9.4
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Change Dash Style
			x1 = 100 - 55 'Total-20
			y1 = 9.4
			x2 = 100 - 59 'Total-20
			y2 = 7
			' Second dashed segment, from (45, 9.4) to (41, 7); the style is reset to Solid
			' immediately after for the same reason as the first.
			DrawLine2.Pen.Style = DashStyle.Dash
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False
			DrawLine2.Pen.Style = DashStyle.Solid
			'Change Dash Style


			x1 = 100 - 50.6 'Total-20
			y1 = 7.3
			x2 = 100 - 47 'Total-20
			y2 = 9.3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 47 'Total-20
			y1 = 9.3
			x2 = 100 - 51.6 'Total-20
			y2 = 11.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 51.6 'Total-20
			y1 = 11.5
			x2 = 100 - 55 'Total-20
			y2 = 9.4
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 51.6 'Total-20
			y1 = 11.5
			x2 = 100 - 47.5 'Total-20
			y2 = 14
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 42.4 'Total-20
			y1 = 11.7
			x2 = 100 - 47.5 'Total-20
			y2 = 14
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 47.5 'Total-20
			y1 = 14
			x2 = 100 - 51.6 'Total-20
			y2 = 11.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			' Top edge at y = 18 from x = 57 to x = 52.5, the highest y any segment reaches.
			x1 = 100 - 43 'Total-20
			y1 = 18
			x2 = 100 - 47.5 'Total-20
			y2 = 18
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 39 'Total-20
			y1 = 13.5
			x2 = 100 - 37 'Total-20
			y2 = 16.2
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 42.4 'Total-20
			y1 = 11.7
			x2 = 100 - 39 'Total-20
			y2 = 13.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 37 'Total-20
			y1 = 16.2
			x2 = 100 - 43 'Total-20
			y2 = 18
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 37 'Total-20
			y1 = 16.2
			x2 = 100 - 43 'Total-20
			y2 = 18
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			x1 = 100 - 47 'Total-20
			y1 = 9.3
			x2 = 100 - 42.4 'Total-20
			y2 = 11.7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 47.5 'Total-20
			y1 = 14
			x2 = 100 - 47.5 'Total-20
			y2 = 18
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False


			' Three segments from here trace the left outline (52.5, 18) to (37, 14) to (35, 9) to
			' (37, 3), ending on the start of the horizontal at y = 3.
			x1 = 100 - 47.5 'Total-20
			y1 = 18
			x2 = 100 - 63 'Total-20
			y2 = 14
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 63 'Total-20
			y1 = 14
			x2 = 100 - 65 'Total-20
			y2 = 9
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 65 'Total-20
			y1 = 9
			x2 = 100 - 63 'Total-20
			y2 = 3
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 37 'Total-20
			y1 = 0
			x2 = 100 - 37 'Total-20
			y2 = 7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 12.5 'Total-20-14
			' Offsets marked Total-20-14 put these segments on the right: 100 - 12.5 = 87.5 and
			' 100 - 14.1 = 85.9, forming a chain with the segments that follow.
			y1 = 4.7
			x2 = 100 - 14.1 'Total-20-14
			y2 = 6.8
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 14.1 'Total-20-14
			y1 = 6.8
			x2 = 100 - 28.2 'Total-20-14
			y2 = 13.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 28.2 'Total-20-14
			y1 = 13.5
			x2 = 100 - 31 'Total-20-14
			y2 = 8
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			'Shifted Left
			x1 = 100 - 22.7 'Total-20-14
			' Starts at (77.3, 0) on the x axis and closes the right-hand chain at (87.5, 4.7).
			y1 = 0
			x2 = 100 - 12.5 'Total-20-14
			y2 = 4.7
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False



			'OLD (+x)
			x1 = 100 - 39 'Total-20
			' Runs from (61, 8.8) to (71.8, 13.5), and the next segment carries on to (63, 16.2),
			' linking the middle fields to the right-hand chain.
			y1 = 8.8
			x2 = 100 - 28.2 'Total-20
			y2 = 13.5
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

			x1 = 100 - 28.2 'Total-20
			y1 = 13.5
			x2 = 100 - 37 'Total-20
			y2 = 16.2
			With New DrawLineItem(DrawLine2)
				.StartPos = New PointDouble(x1, y1)
				.EndPos = New PointDouble(x2, y2)
			End With
			DrawLine2.EnableDraw = False

		End If


		'Draw Grids and do the Classification
		DataGridView2.RowCount = 45
		' Runs on every call, whatever bFirstClassDiagram is: 45 rows by 3 columns, of which rows
		' 0 to 18 get a letter in column 0 and a rock name in column 1.
		DataGridView2.ColumnCount = 3
		' Each value is written by moving CurrentCell to the target cell first, so the selection
		' walks the grid and finishes on row 18, column 1.
		DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
		DataGridView2.CurrentCell.Value = "A."
		DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
		DataGridView2.CurrentCell.Value = "Foidite"

		DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
		DataGridView2.CurrentCell.Value = "B."
		DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
		DataGridView2.CurrentCell.Value = "Picrobasalt"

		DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
		DataGridView2.CurrentCell.Value = "C."
		DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
		' Rows 2 and 3 both carry the letter C., told apart by the olivine note in the name, so
		' the letter alone does not identify one row.
		DataGridView2.CurrentCell.Value = "Basanite (Olivine > 10%)"

		DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
		DataGridView2.CurrentCell.Value = "C."
		DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
		DataGridView2.CurrentCell.Value = "Tephrite (Olivine < 10%)"

		DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
		DataGridView2.CurrentCell.Value = "D."
		DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
		DataGridView2.CurrentCell.Value = "Phonotephrite"

		DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)
		DataGridView2.CurrentCell.Value = "E."
		DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(1)
		DataGridView2.CurrentCell.Value = "Tephriphonolite"

		DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(0)
		DataGridView2.CurrentCell.Value = "F."
		DataGridView2.CurrentCell = DataGridView2.Rows(6).Cells(1)
		DataGridView2.CurrentCell.Value = "Phonolite"

		DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(0)
		DataGridView2.CurrentCell.Value = "G."
		DataGridView2.CurrentCell = DataGridView2.Rows(7).Cells(1)
		DataGridView2.CurrentCell.Value = "Basalt"

		DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(0)
		DataGridView2.CurrentCell.Value = "H."
		DataGridView2.CurrentCell = DataGridView2.Rows(8).Cells(1)
		DataGridView2.CurrentCell.Value = "Trachybasalt"

		DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(0)
		DataGridView2.CurrentCell.Value = "I."
		DataGridView2.CurrentCell = DataGridView2.Rows(9).Cells(1)
		DataGridView2.CurrentCell.Value = "Basaltic Trachyandesite"

		DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(0)
		DataGridView2.CurrentCell.Value = "J."
		DataGridView2.CurrentCell = DataGridView2.Rows(10).Cells(1)
		DataGridView2.CurrentCell.Value = "Trachyandesite"

		DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(0)
		DataGridView2.CurrentCell.Value = "K."
		DataGridView2.CurrentCell = DataGridView2.Rows(11).Cells(1)
		' Only the quoted string reaches the cell; the trailing remark here and on the
		' Trachydacite and row 17 lines is not shown to the user.
		DataGridView2.CurrentCell.Value = "Trachyte (Quartz < 20%)"  ' trachyte


		DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(0)
		DataGridView2.CurrentCell.Value = "L."
		DataGridView2.CurrentCell = DataGridView2.Rows(12).Cells(1)
		DataGridView2.CurrentCell.Value = "Trachydacite"  'Dacite


		DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(0)
		DataGridView2.CurrentCell.Value = "M."
		DataGridView2.CurrentCell = DataGridView2.Rows(13).Cells(1)
		DataGridView2.CurrentCell.Value = "Basaltic Andesite"

		DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(0)
		DataGridView2.CurrentCell.Value = "N."
		DataGridView2.CurrentCell = DataGridView2.Rows(14).Cells(1)
		DataGridView2.CurrentCell.Value = "Andesite"

		DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(0)
		DataGridView2.CurrentCell.Value = "O."
		DataGridView2.CurrentCell = DataGridView2.Rows(15).Cells(1)
		DataGridView2.CurrentCell.Value = "Dacite"

		DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(0)
		DataGridView2.CurrentCell.Value = "P."
		DataGridView2.CurrentCell = DataGridView2.Rows(16).Cells(1)
		DataGridView2.CurrentCell.Value = "Rhyolite"

		DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(0)
		DataGridView2.CurrentCell.Value = "Q."
		DataGridView2.CurrentCell = DataGridView2.Rows(17).Cells(1)
		DataGridView2.CurrentCell.Value = "Sodalitite, Nephelinolith, Leucitolith"  ' Foidolite

		DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(0)
		DataGridView2.CurrentCell.Value = "R."
		DataGridView2.CurrentCell = DataGridView2.Rows(18).Cells(1)
		DataGridView2.CurrentCell.Value = "Silexite"

		' Label placement runs only when bPrintClassDiagram is True and does not depend on whether
		' the segments were rebuilt in this call.
		If bPrintClassDiagram = True Then
			Dim X, Y As Single
			Dim Classification As String

			' 19 is the highest slot filled below. Label positions are plain axis values, not
			' written as 100 minus an offset like the segment ends; A sits at (37, 11).
			CurrentLabelNumber = 19
			'A
			X = 37
			Y = 11
			' ConvXtoPix2 is given X as both input and result, and ConvYtoPix2 runs after it,
			' receiving whatever X holds at that point alongside the original Y; swapping the two
			' calls changes what each receives.
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			' Pixel values for label A are stored in slot 1.
			PixelX(1) = X
			PixelY(1) = Y
			' Points1.XScreenToValue and YScreenToValue turn the pixels back into axis values of
			' the Points1 series, stored as Double in ClassX and ClassY.
			ClassX(1) = Points1.XScreenToValue(PixelX(1))
			ClassY(1) = Points1.YScreenToValue(PixelY(1))
			Classification = "A."

			' InitClassLabel receives the slot number, the pixel position and the letter text; the
			' slot must match the one used for the arrays above.
			InitClassLabel(1, X, Y, Classification)

			'B
			X = 42
			Y = 2.7
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(2) = X
			PixelY(2) = Y
			ClassX(2) = Points1.XScreenToValue(PixelX(2))
			ClassY(2) = Points1.YScreenToValue(PixelY(2))
			Classification = "B."

			InitClassLabel(2, X, Y, Classification)

			'C
			X = 42
			Y = 6.9
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			' Slots are not in letter order: C uses 4, F uses 5, J uses 6, G uses 7 and D uses 8.
			' Slot 3 is not written here, so it keeps whatever value it had.
			PixelX(4) = X
			PixelY(4) = Y
			ClassX(4) = Points1.XScreenToValue(PixelX(4))
			ClassY(4) = Points1.YScreenToValue(PixelY(4))
			Classification = "C."

			InitClassLabel(4, X, Y, Classification)

			'D
			X = 46.2
			Y = 9.8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			' D goes to slot 8 even though it is the fourth letter.
			PixelX(8) = X
			PixelY(8) = Y
			ClassX(8) = Points1.XScreenToValue(PixelX(8))
			ClassY(8) = Points1.YScreenToValue(PixelY(8))
			Classification = "D."

			InitClassLabel(8, X, Y, Classification)

			'E
			X = 49.8
			Y = 11.8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(9) = X
			PixelY(9) = Y
			ClassX(9) = Points1.XScreenToValue(PixelX(9))
			ClassY(9) = Points1.YScreenToValue(PixelY(9))
			Classification = "E."

			InitClassLabel(9, X, Y, Classification)

			'F
			X = 55
			Y = 15
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			' Every letter has its own slot, so no label overwrites another's pixel or axis
			' values.
			PixelX(5) = X
			PixelY(5) = Y
			ClassX(5) = Points1.XScreenToValue(PixelX(5))
			ClassY(5) = Points1.YScreenToValue(PixelY(5))
			Classification = "F."

			InitClassLabel(5, X, Y, Classification)

			'G
			X = 46
			Y = 4.7
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(7) = X
			PixelY(7) = Y
			ClassX(7) = Points1.XScreenToValue(PixelX(7))
			ClassY(7) = Points1.YScreenToValue(PixelY(7))
			Classification = "G."

			InitClassLabel(7, X, Y, Classification)

			'H
			X = 47
			Y = 5.8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(10) = X
			PixelY(10) = Y
			ClassX(10) = Points1.XScreenToValue(PixelX(10))
			ClassY(10) = Points1.YScreenToValue(PixelY(10))
			Classification = "H."

			InitClassLabel(10, X, Y, Classification)

			'I
			X = 50.7
			Y = 7.7
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(11) = X
			PixelY(11) = Y
			ClassX(11) = Points1.XScreenToValue(PixelX(11))
			ClassY(11) = Points1.YScreenToValue(PixelY(11))
			Classification = "I."

			InitClassLabel(11, X, Y, Classification)

			'J
			X = 54.3
			Y = 9.6
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			' J takes slot 6, between F's 5 and G's 7.
			PixelX(6) = X
			PixelY(6) = Y
			ClassX(6) = Points1.XScreenToValue(PixelX(6))
			ClassY(6) = Points1.YScreenToValue(PixelY(6))
			Classification = "J."

			InitClassLabel(6, X, Y, Classification)

			'K
			X = 59.5
			Y = 11.7
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(12) = X
			PixelY(12) = Y
			ClassX(12) = Points1.XScreenToValue(PixelX(12))
			ClassY(12) = Points1.YScreenToValue(PixelY(12))
			Classification = "K."

			InitClassLabel(12, X, Y, Classification)

			'L
			X = 63
			Y = 9
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(13) = X
			PixelY(13) = Y
			ClassX(13) = Points1.XScreenToValue(PixelX(13))
			ClassY(13) = Points1.YScreenToValue(PixelY(13))
			Classification = "L."

			InitClassLabel(13, X, Y, Classification)

			'M
			X = 53
			Y = 5
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(14) = X
			PixelY(14) = Y
			ClassX(14) = Points1.XScreenToValue(PixelX(14))
			ClassY(14) = Points1.YScreenToValue(PixelY(14))
			Classification = "M."

			InitClassLabel(14, X, Y, Classification)

			'N
			X = 58
			Y = 5.8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(15) = X
			PixelY(15) = Y
			ClassX(15) = Points1.XScreenToValue(PixelX(15))
			ClassY(15) = Points1.YScreenToValue(PixelY(15))
			Classification = "N."

			InitClassLabel(15, X, Y, Classification)

			'O
			X = 64
			Y = 6.8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(16) = X
			PixelY(16) = Y
			ClassX(16) = Points1.XScreenToValue(PixelX(16))
			ClassY(16) = Points1.YScreenToValue(PixelY(16))
			Classification = "O."

			InitClassLabel(16, X, Y, Classification)

			'P
			X = 71
			Y = 8
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(17) = X
			PixelY(17) = Y
			ClassX(17) = Points1.XScreenToValue(PixelX(17))
			ClassY(17) = Points1.YScreenToValue(PixelY(17))
			Classification = "P."

			InitClassLabel(17, X, Y, Classification)

			'Q
			X = 62
			Y = 18
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(18) = X
			PixelY(18) = Y
			ClassX(18) = Points1.XScreenToValue(PixelX(18))
			ClassY(18) = Points1.YScreenToValue(PixelY(18))
			Classification = "Q."

			InitClassLabel(18, X, Y, Classification)


			'R
			X = 85
			' R at (85, 3) is the rightmost label.
			Y = 3
			ConvXtoPix2(X, Y, X)
			ConvYtoPix2(X, Y, Y)
			PixelX(19) = X
			PixelY(19) = Y
			ClassX(19) = Points1.XScreenToValue(PixelX(19))
			ClassY(19) = Points1.YScreenToValue(PixelY(19))
			Classification = "R."

			' Last label; after it the If block ends and control falls through to Err_Renamed,
			' which does nothing further.
			InitClassLabel(19, X, Y, Classification)


		End If


' Reached both by normal completion and by any error, so the sub leaves no indication of which
' path was taken.
Err_Renamed: 

	End Sub
#End Region


End Class
