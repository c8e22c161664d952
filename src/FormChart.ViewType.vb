' Switches the main chart's series between chart kinds and between 2D and 3D, and sets a number
' format that fits the chosen kind. mSubViewTypeChange goes through every series. For each one it
' asks mobjViewType for the view kind and mobjNumericFormat for the label format, then casts the
' chart's diagram to set axis formats. Both helpers read shared state in gtypCommonFormChart:
' Chart picks the chart family and Chart2 holds the user's chosen view, so Chart2 must be set
' before the change routine runs. The context menu handlers set Chart2, rebuild the chart in 2D
' and then refresh the menu text.
Option Explicit On
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native

Partial Public Class FormChart
    Inherits System.Windows.Forms.Form

#Region " Declare consts. "

    ' Chart2 type ' 20170121
    Private Const mC_Chart2_Stacked As Integer = 10

#End Region

    ' 20150617 chart3 추가에 따른 viewtype변경.
    Private Sub mSubViewTypeChange(ByVal Chart3D As Boolean)

        ' Everything sits in one Try whose Catch does nothing. Any exception, such as a CType
        ' failing because the diagram is not the expected kind, silently ends the remaining steps
        ' and leaves the chart partly changed, with no message shown.
        Try

            ' Series별로 View Type 변경.
            For intInx As Integer = 0 To ChartControlMain.Series.Count - 1

                ' Chart values not listed here leave the series untouched. The listed set is the
                ' same in mobjViewType and mobjNumericFormat, so from here those helpers always
                ' reach a Return.
                Select Case gtypCommonFormChart.Chart

                    ' 콤보 박스 1.
                    Case 1
                        ' Every series gets the same view kind; only Chart 4 treats series
                        ' differently.
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ' Point labels get the same format that is later put on the Y axis, so
                        ' labels and axis read alike.
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case 2
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case 4
                        ' Worked example with three series: indices 0 and 1 pass Flag1 False and
                        ' become stacked spline areas, and index 2 passes True and becomes a
                        ' spline line drawn over them. With a single series, that series is the
                        ' last one and becomes a line.
                        If ChartControlMain.Series.Count - 1 = intInx Then
                            ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D, True))
                        Else
                            ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        End If
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case 33
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case mC_Chart_Item2Layered100
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case 11
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case mC_Chart_Item1Ratio
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case mC_Chart_Item2Ratio
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                    Case 41
                        ChartControlMain.Series(intInx).ChangeView(mobjViewType(Chart3D))
                        ChartControlMain.Series(intInx).PointOptions.ValueNumericOptions.Format = mobjNumericFormat()

                End Select

            Next intInx

            ' Diagram settings come after the loop because the chart's diagram follows the series
            ' views; reading it before the views change would hand these casts the diagram of the
            ' old views.
            If Chart3D = True Then

                ' 3D.
                Select Case gtypCommonFormChart.Chart

                    ' In 3D, the XY-type views use XYDiagram3D, so this cast differs from the 2D
                    ' branch. Casting to XYDiagram here would fail, and the Catch would swallow
                    ' the error.
                    Case 1
                        CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case 2
                        ' The empty Then branch skips axis formatting when Pie is chosen, since a
                        ' pie has no Y axis to format.
                        If gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.Pie Then
                        Else
                            CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()
                        End If

                    Case 4
                        CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case 33
                        CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case mC_Chart_Item2Layered100
                        CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()

                    ' For charts 11 and the two ratio charts, mobjViewType always returns a pie
                    ' view, which has no axes. Only the point label format set in the loop
                    ' applies.
                    Case 11
                        ' 20170120

                    Case mC_Chart_Item1Ratio
                        ' 20170120

                    Case mC_Chart_Item2Ratio
                        ' 20170120

                    Case 41
                        ' RadarLine is the only Chart2 value that mobjViewType keeps unchanged in
                        ' 3D, so the diagram here is a RadarDiagram instead of XYDiagram3D. Both
                        ' branches apply the same four settings.
                        If gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.RadarLine Then
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.Label.Antialiasing = True
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                            ' Precision 0 drops decimal places from the Y axis labels.
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Precision = 0
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisX.Label.Antialiasing = True
                        Else
                            CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.Label.Antialiasing = True
                            CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Format = mobjNumericFormat()
                            CType(ChartControlMain.Diagram, XYDiagram3D).AxisY.NumericOptions.Precision = 0
                            CType(ChartControlMain.Diagram, XYDiagram3D).AxisX.Label.Antialiasing = True
                        End If

                End Select

            Else

                ' 2D.
                Select Case gtypCommonFormChart.Chart

                    ' The 2D branch mirrors the 3D one but casts to the flat XYDiagram.
                    Case 1
                        CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case 2
                        If gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.Pie Then
                        Else
                            CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                        End If

                    Case 4
                        CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case 33
                        CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case mC_Chart_Item2Layered100
                        CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()

                    Case 11
                        ' 20170120

                    Case mC_Chart_Item1Ratio
                        ' 20170120

                    Case mC_Chart_Item2Ratio
                        ' 20170120

                    Case 41
                        ' As in 3D, a RadarLine choice under Chart 41 gives a RadarDiagram, and
                        ' every other choice gives an XY diagram.
                        If gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.RadarLine Then
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.Label.Antialiasing = True
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisY.NumericOptions.Precision = 0
                            CType(ChartControlMain.Diagram, RadarDiagram).AxisX.Label.Antialiasing = True
                        Else
                            CType(ChartControlMain.Diagram, XYDiagram).AxisY.Label.Antialiasing = True
                            CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Format = mobjNumericFormat()
                            CType(ChartControlMain.Diagram, XYDiagram).AxisY.NumericOptions.Precision = 0
                            CType(ChartControlMain.Diagram, XYDiagram).AxisX.Label.Antialiasing = True

                            ' Zooming is turned on only for 2D non-radar views of Chart 41; other
                            ' charts leave the setting as it was.
                            CType(ChartControlMain.Diagram, XYDiagram).EnableZooming = True
                        End If

                End Select

            End If

        Catch ex As Exception

            ' No error handling.
        End Try
    End Sub

    ''' <summary>
    ''' Maps Chart and Chart2 to a DevExpress view kind. Flag1 matters only for Chart 4, where it
    ''' selects the line used for the last series. Chart values outside the listed ones reach no
    ''' Return, so VB yields the ViewType default; mSubViewTypeChange never asks for those values.
    ''' </summary>
    Private Function mobjViewType(ByVal Chart3D As Boolean, Optional ByVal Flag1 As Boolean = False) As DevExpress.XtraCharts.ViewType

        ' The 3D mapping returns the 3D form of each view. Pie has no case under charts 2, 33 and
        ' the layered chart, so a Pie choice falls to Case Else there and becomes
        ' StackedSplineArea3D.
        If Chart3D = True Then

            ' 3D. 20170120
            Select Case gtypCommonFormChart.Chart

                Case 1
                    Return DevExpress.XtraCharts.ViewType.Spline3D

                Case 2
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar3D
                        ' Any other Chart2 value falls back to a stacked spline area. For example,
                        ' Chart 2 with Chart2 set to RadarLine gives StackedSplineArea3D.
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                    End Select

                Case 4
                    ' True only for the last series, as passed by mSubViewTypeChange; every other
                    ' series gets the stacked area.
                    If Flag1 = True Then
                        Return DevExpress.XtraCharts.ViewType.Spline3D
                    Else
                        Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                    End If

                Case 33
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar3D
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                    End Select

                Case mC_Chart_Item2Layered100
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea3D
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar3D
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea3D
                    End Select

                Case 11
                    Return DevExpress.XtraCharts.ViewType.Pie3D

                Case mC_Chart_Item1Ratio
                    Return DevExpress.XtraCharts.ViewType.Pie3D

                Case mC_Chart_Item2Ratio
                    Return DevExpress.XtraCharts.ViewType.Pie3D

                Case 41
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.Spline
                            Return DevExpress.XtraCharts.ViewType.Spline3D
                        ' RadarLine has no 3D form here, so it stays a 2D radar even when Chart3D
                        ' is True. The caller then casts the diagram to RadarDiagram.
                        Case DevExpress.XtraCharts.ViewType.RadarLine
                            Return DevExpress.XtraCharts.ViewType.RadarLine
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.Spline3D
                    End Select

            End Select

        Else

            ' 2D.
            Select Case gtypCommonFormChart.Chart

                Case 1
                    Return DevExpress.XtraCharts.ViewType.Spline ' 20170120

                ' In 2D, charts 2 and 33 keep a Pie choice as a real pie. The layered chart has no
                ' Pie case and draws that choice as a stacked spline area through Case Else.
                Case 2
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar
                        Case DevExpress.XtraCharts.ViewType.Pie
                            Return DevExpress.XtraCharts.ViewType.Pie
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                    End Select

                ' Same split as in 3D: the last series becomes a flat spline line over flat
                ' stacked areas.
                Case 4
                    If Flag1 = True Then
                        Return DevExpress.XtraCharts.ViewType.Spline
                    Else
                        Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                    End If

                Case 33
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar
                        Case DevExpress.XtraCharts.ViewType.Pie
                            Return DevExpress.XtraCharts.ViewType.Pie
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                    End Select

                Case mC_Chart_Item2Layered100
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.StackedBar
                            Return DevExpress.XtraCharts.ViewType.StackedBar
                        Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                            Return DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        Case DevExpress.XtraCharts.ViewType.FullStackedBar
                            Return DevExpress.XtraCharts.ViewType.FullStackedBar
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.StackedSplineArea
                    End Select

                ' Chart 11 and the two ratio charts are always pies, whatever Chart2 holds.
                Case 11
                    Return DevExpress.XtraCharts.ViewType.Pie

                Case mC_Chart_Item1Ratio
                    Return DevExpress.XtraCharts.ViewType.Pie

                Case mC_Chart_Item2Ratio
                    Return DevExpress.XtraCharts.ViewType.Pie

                ' Chart 41 keeps Spline or RadarLine; any other Chart2 value gives Spline.
                Case 41
                    Select Case gtypCommonFormChart.Chart2
                        Case DevExpress.XtraCharts.ViewType.Spline
                            Return DevExpress.XtraCharts.ViewType.Spline
                        Case DevExpress.XtraCharts.ViewType.RadarLine
                            Return DevExpress.XtraCharts.ViewType.RadarLine
                        Case Else
                            Return DevExpress.XtraCharts.ViewType.Spline
                    End Select

            End Select

        End If

    End Function

    ''' <summary>
    ''' Picks the value format for point labels and the Y axis. Currency is used for amount views,
    ''' Percent for full-stacked and pie views whose values are shares, and General for Chart2
    ''' values that are not listed. It reads only Chart and Chart2, not the 3D flag, so 2D and 3D
    ''' get the same format. Example: Chart 2 with Chart2 set to RadarLine is drawn as a stacked
    ''' spline area by mobjViewType, but gets General here.
    ''' </summary>
    Private Function mobjNumericFormat() As DevExpress.XtraCharts.NumericFormat

        ' 20170120
        Select Case gtypCommonFormChart.Chart

            ' Charts 1, 4 and 41 always get currency, whatever Chart2 holds.
            Case 1
                Return DevExpress.XtraCharts.NumericFormat.Currency

            Case 2
                Select Case gtypCommonFormChart.Chart2
                    Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.StackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        ' Full-stacked views scale each category to a total of one hundred
                        ' percent, so their labels show percentages.
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.FullStackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.Pie
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case Else
                        Return DevExpress.XtraCharts.NumericFormat.General
                End Select

            Case 4
                Return DevExpress.XtraCharts.NumericFormat.Currency

            Case 33
                Select Case gtypCommonFormChart.Chart2
                    Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.StackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.FullStackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.Pie
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case Else
                        Return DevExpress.XtraCharts.NumericFormat.General
                End Select

            Case mC_Chart_Item2Layered100
                Select Case gtypCommonFormChart.Chart2
                    Case DevExpress.XtraCharts.ViewType.StackedSplineArea
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.StackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case DevExpress.XtraCharts.ViewType.FullStackedSplineArea
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.FullStackedBar
                        Return DevExpress.XtraCharts.NumericFormat.Percent
                    Case DevExpress.XtraCharts.ViewType.Pie
                        ' mobjViewType draws a Pie choice here as StackedSplineArea, so amounts.
                        Return DevExpress.XtraCharts.NumericFormat.Currency
                    Case Else
                        Return DevExpress.XtraCharts.NumericFormat.General
                End Select

            ' Pie-only charts show each slice as a share of the whole, so they get percent.
            Case 11
                Return DevExpress.XtraCharts.NumericFormat.Percent

            Case mC_Chart_Item1Ratio
                Return DevExpress.XtraCharts.NumericFormat.Percent

            Case mC_Chart_Item2Ratio
                Return DevExpress.XtraCharts.NumericFormat.Percent

            Case 41
                Return DevExpress.XtraCharts.NumericFormat.Currency

        End Select

    End Function

    ''' <summary>
    ''' The menu handlers share one shape: store Chart2, rebuild with Chart3D set to False, then
    ''' refresh the menu text. Because False is fixed, choosing any of them while a chart is in 3D
    ''' switches it back to 2D.
    ''' </summary>
    Private Sub ToolStripMenuItemStackedBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemStackedBar.Click
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.StackedBar

        ' Chart2 must already be set before this call, because mobjViewType and mobjNumericFormat
        ' read it.
        mSubViewTypeChange(False)

        ' 메뉴 리스트 텍스트 변경.
        mSubMenuListText()
    End Sub

    Private Sub ToolStripMenuItemFullStackedBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFullStackedBar.Click
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.FullStackedBar

        ' Under charts 2, 33 and the layered chart this yields FullStackedBar with percent labels;
        ' charts 1, 4 and the pie charts ignore the choice.
        mSubViewTypeChange(False)

        ' 메뉴 리스트 텍스트 변경.
        mSubMenuListText()

    End Sub

    Private Sub ToolStripMenuItemSpline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSpline.Click
        ' Stores the constant declared above instead of a named ViewType. It goes through the same
        ' Select Case lookups; where it matches no named case, the fallbacks apply:
        ' StackedSplineArea or Spline for the view, and General format under charts 2, 33 and the
        ' layered chart.
        gtypCommonFormChart.Chart2 = mC_Chart2_Stacked

        mSubViewTypeChange(False)

        ' 메뉴 리스트 텍스트 변경.
        mSubMenuListText()
    End Sub

    Private Sub ToolStripMenuItemRadarLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRadarLine.Click
        ' RadarLine is a named case only under Chart 41. Under charts 2, 33 and the layered chart
        ' it falls to the stacked spline area fallback.
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.RadarLine

        mSubViewTypeChange(False)

        ' 메뉴 리스트 텍스트 변경.
        mSubMenuListText()
    End Sub

    ''' <summary>
    ''' Empty handler: opening this menu changes nothing.
    ''' </summary>
    Private Sub ContextMenuStripChart2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripChart2.Opening

    End Sub

    Private Sub ToolStripMenuItemPie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPie.Click
        ' Pie is kept as Pie only for charts 2 and 33. Chart 34 turns it into StackedSplineArea,
        ' so mobjNumericFormat returns currency for it.
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.Pie

        ' Under Chart 2 the Pie view has no XY diagram, which is why mSubViewTypeChange skips the
        ' axis cast for this value.
        mSubViewTypeChange(False)

        ' 메뉴 리스트 텍스트 변경.
        mSubMenuListText()
    End Sub

    ''' <summary>
    ''' Empty handler: opening this menu changes nothing.
    ''' </summary>
    Private Sub ContextMenuStripChart_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripChart.Opening

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if something attaches it with AddHandler; as written
    ''' it does nothing.
    ''' </summary>
    Private Sub ContextMenuStripChart2_Opening_1(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

End Class
