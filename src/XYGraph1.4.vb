' Configures a chart series for a small set of named geochemical diagrams and dispatches to
' diagram-drawing routines by the same name. PlotTAS picks fixed axis bounds, tick spacing and
' axis positions from the diagram string in g_Graph_Type, then loads the points from g_X, g_Y and
' g_Color into Points1 and redraws. GetGraphType copies option flags and the diagram colour into
' many shared fields, then calls the routine matching g_Graph_Type. Both rely on g_Graph_Type
' being set first, and PlotTAS also needs the point arrays and count to be filled.
Imports VB = Microsoft.VisualBasic
Partial Public Class XYGraph1
    Inherits System.Windows.Forms.Form

    Private g_Color As Color()
    Private g_Graph_Type As String
    ''' <summary>
    ''' Number of points PlotTAS reads; g_X, g_Y and g_Color must each hold at least this many
    ''' entries, or indexing raises an error that goes to the handler.
    ''' </summary>
    Private g_NumberOfPoints As Long
    Private g_X As Double()
    Private g_Y As Double()
    ''' <summary>
    ''' Plot bounds, assigned only for the three TAS strings; for any other string they keep their
    ''' earlier values (zero before the first assignment).
    ''' </summary>
    Private m_Xmin As Single
    Private m_Xmax As Single
    Private m_Ymin As Single
    Private m_Ymax As Single

    ''' <summary>
    ''' Applies the axis layout for the current TAS type, replaces the series points and draws the
    ''' chart.
    ''' </summary>
    Sub PlotTAS()
        ' Any runtime error jumps to the handler, which reports it to the user; the chart can stay
        ' half configured and undrawn.
        On Error GoTo MyErrorHandler
        TChart1.Chart.Header.Text = ""

        ' Example: X spans 40 to 80 in 8 steps of 5, and Y spans 0 to 16 in 8 steps of 2, each
        ' with 9 minor ticks.
        If g_Graph_Type = "TAS-Plutonic, Middlemost, 1994" Then
            m_Xmin = 40
            m_Ymin = 0
            m_Xmax = 80
            m_Ymax = 16

            Points1.Chart.Axes.Bottom.Increment = (m_Xmax - m_Xmin) / 8
            Points1.Chart.Axes.Left.Increment = (m_Ymax - m_Ymin) / 8
            Points1.Chart.Axes.Right.Increment = (m_Ymax - m_Ymin) / 8
            Points1.Chart.Axes.Top.Increment = (m_Xmax - m_Xmin) / 8

            Points1.Chart.Axes.Bottom.MinorTickCount = 9
            Points1.Chart.Axes.Left.MinorTickCount = 9
            Points1.Chart.Axes.Right.MinorTickCount = 9
            Points1.Chart.Axes.Top.MinorTickCount = 9

            ' Vertical axes start 18 percent into the chart, and the top axis uses the same 18 as
            ' its relative position.
            Points1.Chart.Axes.Left.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Left.StartPosition = 18
            Points1.Chart.Axes.Right.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Right.StartPosition = 18
            Points1.Chart.Axes.Top.RelativePosition = 18

        End If

        ' X spans 30 to 90 in 6 steps of 10, and Y spans 0 to 20 in 4 steps of 5; the Middlemost
        ' volcanic branch below sets identical values.
        If g_Graph_Type = "TAS-Le Bas, 1986" Then
            m_Xmin = 30
            m_Ymin = 0
            m_Xmax = 90
            m_Ymax = 20

            Points1.Chart.Axes.Bottom.Increment = (m_Xmax - m_Xmin) / 6
            Points1.Chart.Axes.Left.Increment = (m_Ymax - m_Ymin) / 4
            Points1.Chart.Axes.Right.Increment = (m_Ymax - m_Ymin) / 4
            Points1.Chart.Axes.Top.Increment = (m_Xmax - m_Xmin) / 6

            Points1.Chart.Axes.Bottom.MinorTickCount = 9
            Points1.Chart.Axes.Left.MinorTickCount = 4
            Points1.Chart.Axes.Right.MinorTickCount = 4
            Points1.Chart.Axes.Top.MinorTickCount = 9

            Points1.Chart.Axes.Left.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Left.StartPosition = 28
            Points1.Chart.Axes.Right.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Right.StartPosition = 28
            Points1.Chart.Axes.Top.RelativePosition = 28
        End If

        If g_Graph_Type = "TAS-Middlemost, 1994" Then
            m_Xmin = 30
            m_Ymin = 0
            m_Xmax = 90
            m_Ymax = 20

            Points1.Chart.Axes.Bottom.Increment = (m_Xmax - m_Xmin) / 6
            Points1.Chart.Axes.Left.Increment = (m_Ymax - m_Ymin) / 4
            Points1.Chart.Axes.Right.Increment = (m_Ymax - m_Ymin) / 4
            Points1.Chart.Axes.Top.Increment = (m_Xmax - m_Xmin) / 6

            Points1.Chart.Axes.Bottom.MinorTickCount = 9
            Points1.Chart.Axes.Left.MinorTickCount = 4
            Points1.Chart.Axes.Right.MinorTickCount = 4
            Points1.Chart.Axes.Top.MinorTickCount = 9

            Points1.Chart.Axes.Left.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Left.StartPosition = 28
            Points1.Chart.Axes.Right.StartEndPositionUnits = Steema.TeeChart.PositionUnits.Percent
            Points1.Chart.Axes.Right.StartPosition = 28
            Points1.Chart.Axes.Top.RelativePosition = 28
        End If

        Points1.Chart.Axes.Bottom.Labels.OnAxis = True
        Points1.Chart.Axes.Left.Labels.OnAxis = True
        Points1.Chart.Axes.Right.Labels.OnAxis = True
        Points1.Chart.Axes.Top.Labels.OnAxis = True

        Points1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Points1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        ' Automatic scaling is disabled so the fixed bounds set below are used instead of limits
        ' derived from the data.
        Points1.Chart.Axes.Right.AutomaticMaximum = False
        Points1.Chart.Axes.Bottom.AutomaticMaximum = False
        Points1.Chart.Axes.Left.AutomaticMaximum = False
        Points1.Chart.Axes.Top.AutomaticMaximum = False
        Points1.Chart.Axes.Right.AutomaticMinimum = False
        Points1.Chart.Axes.Bottom.AutomaticMinimum = False
        Points1.Chart.Axes.Left.AutomaticMinimum = False
        Points1.Chart.Axes.Top.AutomaticMinimum = False

        Points1.Chart.Axes.Bottom.Maximum = m_Xmax
        Points1.Chart.Axes.Bottom.Minimum = m_Xmin
        Points1.Chart.Axes.Top.Maximum = m_Xmax
        Points1.Chart.Axes.Top.Minimum = m_Xmin
        Points1.Chart.Axes.Left.Maximum = m_Ymax
        Points1.Chart.Axes.Left.Minimum = m_Ymin
        Points1.Chart.Axes.Right.Maximum = m_Ymax
        Points1.Chart.Axes.Right.Minimum = m_Ymin

        ' Zero offsets put the plot edges exactly on the chosen bounds, with no padding.
        Points1.Chart.Axes.Bottom.MaximumOffset = 0
        Points1.Chart.Axes.Bottom.MinimumOffset = 0
        Points1.Chart.Axes.Top.MaximumOffset = 0
        Points1.Chart.Axes.Top.MinimumOffset = 0
        Points1.Chart.Axes.Left.MaximumOffset = 0
        Points1.Chart.Axes.Left.MinimumOffset = 0
        Points1.Chart.Axes.Right.MaximumOffset = 0
        Points1.Chart.Axes.Right.MinimumOffset = 0

        Points1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Points1.Chart.Axes.Left.MinorTicks.Visible = True
        Points1.Chart.Axes.Right.MinorTicks.Visible = True
        Points1.Chart.Axes.Top.MinorTicks.Visible = True

        Points1.Chart.Axes.Top.Labels.Visible = True
        Points1.Chart.Axes.Bottom.Grid.Visible = False
        Points1.Chart.Axes.Left.Grid.Visible = False
        Points1.Chart.Axes.Right.Grid.Visible = False
        Points1.Chart.Axes.Top.Grid.Visible = False


        Points1.Chart.Axes.Bottom.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Left.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Right.Labels.ValueFormat = "0.#"
        Points1.Chart.Axes.Top.Labels.ValueFormat = "0.#"

        ' Only the two volcanic types shift the bottom and top axes by 3; the plutonic layout is
        ' left unshifted.
        If g_Graph_Type <> "TAS-Plutonic, Middlemost, 1994" Then Points1.Chart.Axes.Bottom.Scroll(3, False)
        If g_Graph_Type <> "TAS-Plutonic, Middlemost, 1994" Then Points1.Chart.Axes.Top.Scroll(3, False)

        ' Clearing drops the points from any earlier plot, and the None order keeps points in
        ' insertion order, so series index i matches array index i.
        Points1.Clear()
        Points1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Points1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Dim i As Long
        ' Each point runs through ConvertSymbol before it is added with its own colour; CInt fails
        ' on indexes beyond the Integer range.
        For i = 0 To g_NumberOfPoints - 1
            ConvertSymbol(i)
            Points1.Add(g_X(CInt(i)), g_Y(CInt(i)), "", g_Color(CInt(i)))
        Next

        ' With no data, one transparent point at (50, 7) is added. It lies inside every TAS range
        ' set above, so the series is never empty and nothing visible is plotted.
        If g_NumberOfPoints = 0 Then
            Points1.Add(50, 7, "", System.Drawing.Color.Transparent)
        End If
        ' The title is set before Draw so it is rendered with the new points.
        PlotTitle()
        TChart1.Draw()

        Exit Sub
' Reached on any error above; only the message is shown, and the chart keeps whatever settings
' were applied before the failure.
MyErrorHandler:
        MsgBox("The graph could not be plotted: " & Err.Description, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Copies the current option values into the shared fields each diagram routine reads, then
    ''' runs the routine for g_Graph_Type.
    ''' </summary>
    Sub GetGraphType()
        ' Each diagram routine reads Options > Fields (Fieldlines1), Options > Field Labels
        ' (displayLabels) and the diagram colour (avs, set by InitXY) under its own names.
        avx = Fieldlines1 : DiagramExists = avx : wff = avx : WinFloydOn = avx : FileOpen = avx
        gTASPlut1994 = avx : Brack2 = avx : bFirstClassDiagram = avx
        avu = displayLabels : DiagramOn = avu : cnn = avu : RegionOn = avu : myClassLabel = avu
        gPointLocationsOn = avu : Labeling = avu : bPrintClassDiagram = avu
        DiagramColor = avs : cnnpen = avs : FormerColor = avs : prColor3 = avs : CurveColour = avs
        DColor = avs : lDiagramLineColor2 = avs : LabelColor = avs
        ' Matches are exact and case-sensitive; a string that matches none of these leaves the
        ' diagram routines uncalled.
        If g_Graph_Type = "TAS-Le Bas, 1986" Then TASVolcanic()
        If g_Graph_Type = "TAS-Middlemost, 1994" Then TASVolcanic2()
        If g_Graph_Type = "TAS-Plutonic, Middlemost, 1994" Then TASPlut1994()
        If g_Graph_Type = "Ti/Zr, PearceCann, 1973" Then PearceCann()
        If g_Graph_Type = "R1/R2, Batchelor and Bowden, 1985" Then Batchelor()
        If g_Graph_Type = "Y+Nb vs Rb, Pearce et al, 1984" Then Pearce1984YNb()
        If g_Graph_Type = "Y vs Nb, Pearce et al, 1984" Then Pearce1984Y()
        If g_Graph_Type = "Ta+Yb vs Rb, Pearce et al, 1984" Then Pearce1984TaYb()
        If g_Graph_Type = "Yb vs Ta, Pearce et al, 1984" Then Pearce1984Yb()
        If g_Graph_Type = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then WinFloyd1()
        If g_Graph_Type = "Zr/TiO2-SiO2, Winchester and Floyd 1977" Then WinFloyd2()

    End Sub

End Class
