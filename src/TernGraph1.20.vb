' Draws a set of fixed field-boundary segments on a TeeChart chart, lists the field codes and
' their basalt setting names in a grid, and can place a code label inside each field. Meschede1
' reads the flags DisplayFieldLines and DisplayLabels, which are declared elsewhere in the partial
' class, so each part can be switched on or off separately. When labels are drawn, each label's
' pixel position and its axis values are stored in the form-level arrays before InitClassLabel
' receives them. InitAnnotCallout creates mAnnCall, so it must run before any other member of the
' class reads that annotation.
Imports System.math
Partial Public Class TernGraph1
    Inherits System.Windows.Forms.Form

    Private RemSelected As Color
    Private LabelsChosen As Boolean
    Private MeschedeChosen As Boolean
    ''' <summary>
    ''' The pixel X position of each class label, indexed by label number. A bound of 40 gives slots
    ''' 0 to 40, and Meschede1 fills slots 1 to 5.
    ''' </summary>
    Private CurXScreen(40) As Single
    Private CurYScreen(40) As Single
    Private PtNum As Integer
    ''' <summary>
    ''' Holds CurXScreen's pixel value converted back into Points1 axis units, using the same label
    ''' index.
    ''' </summary>
    Private CurXValue(40) As Single
    Private CurYValue(40) As Single
    ''' <summary>
    ''' The callout annotation on TChart1. It stays Nothing until InitAnnotCallout has run.
    ''' </summary>
    Private mAnnCall As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Sets up the field diagram in three independent steps: the boundary lines, the grid legend,
    ''' and the optional in-chart labels.
    ''' </summary>
    Public Sub Meschede1()

        Dim TempOrig, TempX, TempY, TempMod As Single

        ' The line colour comes from TernColour1 when this method runs, so a colour change takes
        ' effect on the next call.
        If DisplayFieldLines Then
            Me.DrawLine2.Pen.Color = TernColour1
            Me.DrawLine2.Pen.Width = 1
            Me.DrawLine2.Active = True
            ' Turning off selection stops the user from picking and dragging the fixed boundaries
            ' with the mouse.
            Me.DrawLine2.EnableSelect = False

            ' Clearing first means calling Meschede1 again replaces the segments instead of
            ' stacking a second copy on top.
            Me.DrawLine2.Lines.Clear()
            ' Each block gives one segment. It starts at (TempOrig, TempY) and ends at (TempX,
            ' TempMod), in chart axis units. For example, this first segment runs from (50, 0) to
            ' (34, 11.99769). The variable names do not match their roles, so keep this pairing
            ' when editing the coordinates.
            TempOrig = 50
            TempX = 34
            TempY = 0
            TempMod = 11.99769
            ' Building a DrawLineItem with DrawLine2 as its owner attaches the new segment to that
            ' tool's Lines collection. No separate Add call is made.
            Dim DLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            ' EnableDraw = False stops the mouse from drawing new lines with this tool, so only
            ' the coded segments are shown.
            DrawLine2.EnableDraw = False

            ' Some blocks share an endpoint, such as (34, 11.99769) here and in the segment above.
            ' This sharing is what joins the segments into closed fields, so a coordinate edited
            ' in one block usually has to be edited in its partner too.
            TempOrig = 30.5
            TempX = 34
            TempY = 33.949192
            TempMod = 11.99769
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 30.5
            TempX = 46.5
            TempY = 33.949192
            TempMod = 78.98383
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 77
            TempX = 46.5
            TempY = 0
            TempMod = 78.98383
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 34
            TempX = 42
            TempY = 11.99769
            TempMod = 50
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 55.25
            TempX = 42
            TempY = 56.466515
            TempMod = 50
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 34
            TempX = 45
            TempY = 11.99769
            TempMod = 35
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 58
            TempX = 45
            TempY = 50
            TempMod = 35
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 52
            TempX = 48.5
            TempY = 21.99769
            TempMod = 30.946882
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 52
            TempX = 45.5
            TempY = 21.99769
            TempMod = 3
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 45
            TempX = 48.5
            TempY = 34.988453
            TempMod = 30.946882
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 52
            TempX = 48.5
            TempY = 21.99769
            TempMod = 30.946882
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 54.5
            TempX = 69
            TempY = 23.99538
            TempMod = 21.99769
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False

            TempOrig = 54.5
            TempX = 52
            TempY = 23.99538
            TempMod = 21.99769
            DLine = New Steema.TeeChart.Tools.DrawLineItem(DrawLine2)
            DLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(TempOrig, TempY)
            DLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(TempX, TempMod)
            DrawLine2.EnableDraw = False
        End If

        ' The legend is written whether or not the boundary lines are drawn. Column 0 holds the
        ' field code and column 1 its description.
        DataGridView2.RowCount = 27
        DataGridView2.ColumnCount = 3

        ' Each value is written by first making the target cell the CurrentCell and then setting
        ' CurrentCell.Value. That moves the grid's selection as a side effect.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)
        ' These code strings match the label texts passed to InitClassLabel below, which ties each
        ' chart label to its grid row.
        DataGridView2.CurrentCell.Value = "AI."
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Alkali Basalts"
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(0)
        DataGridView2.CurrentCell.Value = "AII."
        DataGridView2.CurrentCell = DataGridView2.Rows(1).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Alkali Basalts and Within Plate Tholeiites"
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(0)
        DataGridView2.CurrentCell.Value = "B."
        DataGridView2.CurrentCell = DataGridView2.Rows(2).Cells(1)
        DataGridView2.CurrentCell.Value = "E-Type MORB"
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(0)
        DataGridView2.CurrentCell.Value = "C."
        DataGridView2.CurrentCell = DataGridView2.Rows(3).Cells(1)
        DataGridView2.CurrentCell.Value = "Within Plate Tholeiites and Volcanic Arc Basalts"
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(0)
        DataGridView2.CurrentCell.Value = "D."
        DataGridView2.CurrentCell = DataGridView2.Rows(4).Cells(1)
        DataGridView2.CurrentCell.Value = "N-Type MORB and Volcanic Arc Basalts"
        DataGridView2.CurrentCell = DataGridView2.Rows(5).Cells(0)

        If DisplayLabels Then

            ' Each label block starts from a position in chart axis units, for example (46,
            ' 62.70208) for "AI.". It is converted to screen pixels and then stored in slot 1 to
            ' 5.
            PtNum = 6
            TempX = 46
            TempY = 62.70208

            ' After these two conversion calls, TempX and TempY are treated as screen pixels: they
            ' are stored in CurXScreen and CurYScreen and passed to InitClassLabel.
            ConvXtoPix2(TempX, TempY, TempX)
            ConvYtoPix2(TempX, TempY, TempY)

            CurXScreen(1) = TempX
            CurYScreen(1) = TempY
            ' Turning the pixel position back into Points1 axis values stores the label position
            ' in a form that does not depend on the current pixel layout.
            CurXValue(1) = Points1.XScreenToValue(CurXScreen(1))
            CurYValue(1) = Points1.YScreenToValue(CurYScreen(1))

            ' The index passed here is the same slot used in the four arrays above, so the label
            ' and its stored coordinates stay linked.
            InitClassLabel(1, TempX, TempY, "AI.")
            TempX = 45.6
            TempY = 47.344112

            ConvXtoPix2(TempX, TempY, TempX)
            ConvYtoPix2(TempX, TempY, TempY)

            CurXScreen(2) = TempX
            CurYScreen(2) = TempY
            CurXValue(2) = Points1.XScreenToValue(CurXScreen(2))
            CurYValue(2) = Points1.YScreenToValue(CurYScreen(2))

            InitClassLabel(2, TempX, TempY, "AII.")
            TempX = 56.6
            TempY = 34.87298

            ConvXtoPix2(TempX, TempY, TempX)
            ConvYtoPix2(TempX, TempY, TempY)

            CurXScreen(3) = TempX
            CurYScreen(3) = TempY
            CurXValue(3) = Points1.XScreenToValue(CurXScreen(3))
            CurYValue(3) = Points1.YScreenToValue(CurYScreen(3))

            InitClassLabel(3, TempX, TempY, "B.")
            TempX = 43.1
            TempY = 18.82217

            ConvXtoPix2(TempX, TempY, TempX)
            ConvYtoPix2(TempX, TempY, TempY)

            CurXScreen(4) = TempX
            CurYScreen(4) = TempY
            CurXValue(4) = Points1.XScreenToValue(CurXScreen(4))
            CurYValue(4) = Points1.YScreenToValue(CurYScreen(4))

            InitClassLabel(4, TempX, TempY, "C.")
            TempX = 60.5
            TempY = 12.702079

            ConvXtoPix2(TempX, TempY, TempX)
            ConvYtoPix2(TempX, TempY, TempY)

            CurXScreen(5) = TempX
            CurYScreen(5) = TempY
            CurXValue(5) = Points1.XScreenToValue(CurXScreen(5))
            CurYValue(5) = Points1.YScreenToValue(CurYScreen(5))

            InitClassLabel(5, TempX, TempY, "D.")

        End If

    End Sub

    ''' <summary>
    ''' Builds the callout annotation in a hidden state, ready to be positioned and shown elsewhere.
    ''' </summary>
    Public Sub InitAnnotCallout()

        mAnnCall = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)

        ' Positions are given in pixels, so the Left and Top values set below are pixel offsets
        ' rather than axis values.
        mAnnCall.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        ' With AllowEdit off, the user cannot change the callout text in place.
        mAnnCall.AllowEdit = False
        ' AutoSize makes the box resize to fit whatever text it is given later.
        mAnnCall.AutoSize = True

        mAnnCall.Shape.Color = System.Drawing.Color.White
        mAnnCall.Shape.Pen.Color = System.Drawing.Color.Black
        mAnnCall.Shape.Transparent = False

        mAnnCall.Shape.Font.Color = System.Drawing.Color.Black
        mAnnCall.Shape.Font.Name = "MS SansSerif"
        mAnnCall.Shape.Font.Size = 8
        mAnnCall.Shape.Font.Bold = False
        mAnnCall.Shape.Font.Italic = False
        mAnnCall.Shape.Font.Underline = False

        ' CustomPosition makes the annotation use the Left and Top values set in code instead of
        ' one of the preset corner placements.
        mAnnCall.Shape.CustomPosition = True

        ' The callout and its black arrow are configured here, although the callout is hidden
        ' again on the next settings line.
        mAnnCall.Callout.Visible = True
        mAnnCall.Callout.Arrow.Visible = True
        mAnnCall.Callout.Arrow.Color = System.Drawing.Color.Black

        mAnnCall.Callout.Visible = False

        ' With Active set to False, the annotation is not drawn until other code activates it.
        mAnnCall.Active = False
        ' The starting position is copied from TChart1's own Left and Top properties.
        mAnnCall.Left = TChart1.Left
        mAnnCall.Top = TChart1.Top

    End Sub

End Class
