' Drives the chart form's menus: a dropdown of selectable items rebuilt from data each time it
' opens, legend and palette toggles, 2D/3D and spline-area view switches, a help link and two
' filter dialogs. Each choice is written into the shared gtypCommonFormChart settings and then
' reaches ChartControlMain either directly (palette, legend) or through mSubChart_Main,
' mSubViewTypeChange and mSubMenuListText. The palette handlers and mSubPaletteCheck keep the
' palette submenu in step with the stored palette name. The two filter-link handlers open a modal
' dialog, read the status left in its shared settings, and restyle and redraw only when that
' status is 0.
Imports DevExpress.XtraCharts

Partial Public Class FormChart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every time ContextMenuStripItem1 is about to show, including when LinkLabelItem1_Click
    ''' opens it, so the item list always reflects the lists returned by
    ''' Control_FormChart_ContextMenuStripItem1_Opening at that moment.
    ''' </summary>
    Private Sub ContextMenuStripItem1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripItem1.Opening
        Dim wTypeC As TypeC_FormChart_ContextMenuStripItem1_Opening = Nothing

        wTypeC = Control_FormChart_ContextMenuStripItem1_Opening()
        ' Only status 0 lets the rebuild go ahead; any other status returns at once, leaving
        ' whatever items the menu already held untouched, because the Clear below is never
        ' reached.
        Select Case wTypeC.Status
            Case 0
            Case Else
                Exit Sub
        End Select

        '****************************
        '   メニューリストの削除
        '****************************
        Me.ContextMenuStripItem1.Items.Clear()

        Dim wToolStripSeparator As ToolStripSeparator
        Dim wIndex As Integer

        '****************************
        '   メニューリスト追加
        '****************************
        Dim wStartIndex As Integer = 0
        Dim wEndIndex As Integer = 0

        ' The key list's count sets the loop bound, so the matching data list must hold at least
        ' as many entries or indexing it fails. An empty key list gives bounds 0 To -1, the loop
        ' body never runs, and the separator after it is still added.
        wEndIndex = wTypeC.Item1SyunyuKeyList.Count - 1
        For wIndex = wStartIndex To wEndIndex
            Dim wToolStripMenuItem As New ToolStripMenuItem()

            ' Entry wIndex of the data list becomes the visible text, and entry wIndex of the key
            ' list becomes the Tag. For example, a key list of count 3 runs wIndex 0, 1, 2 and
            ' pairs data(0) with key(0), and so on.
            wToolStripMenuItem.Text = CType(wTypeC.Item1SyunyuDataList(wIndex), String)
            ' The Tag carries the key to ToolStripMenuItemItem1_Click, which converts it with
            ' CType to Integer, so each key must be convertible to Integer.
            wToolStripMenuItem.Tag = wTypeC.Item1SyunyuKeyList(wIndex)

            Me.ContextMenuStripItem1.Items.Add(wToolStripMenuItem)
            ' All three groups share one Click handler; the items differ only by their Tag and
            ' Text.
            AddHandler wToolStripMenuItem.Click, AddressOf ToolStripMenuItemItem1_Click
        Next

        '*セパレーター
        wToolStripSeparator = New ToolStripSeparator()
        Me.ContextMenuStripItem1.Items.Add(wToolStripSeparator)

        wStartIndex = 0
        ' The same pattern repeats for the second group, with wStartIndex reset to 0 and the bound
        ' taken from the Sisyutu key list.
        wEndIndex = wTypeC.Item1SisyutuKeyList.Count - 1
        For wIndex = wStartIndex To wEndIndex
            Dim wToolStripMenuItem As New ToolStripMenuItem()

            wToolStripMenuItem.Text = CType(wTypeC.Item1SisyutuDataList(wIndex), String)
            wToolStripMenuItem.Tag = wTypeC.Item1SisyutuKeyList(wIndex)

            Me.ContextMenuStripItem1.Items.Add(wToolStripMenuItem)
            AddHandler wToolStripMenuItem.Click, AddressOf ToolStripMenuItemItem1_Click
        Next

        '*セパレーター
        wToolStripSeparator = New ToolStripSeparator()
        Me.ContextMenuStripItem1.Items.Add(wToolStripSeparator)

        wStartIndex = 0
        ' The third group follows the same rule, taking its bound from the Move key list and its
        ' text from the Move data list.
        wEndIndex = wTypeC.Item1MoveKeyList.Count - 1
        For wIndex = wStartIndex To wEndIndex
            Dim wToolStripMenuItem As New ToolStripMenuItem()

            wToolStripMenuItem.Text = CType(wTypeC.Item1MoveDataList(wIndex), String)
            wToolStripMenuItem.Tag = wTypeC.Item1MoveKeyList(wIndex)

            Me.ContextMenuStripItem1.Items.Add(wToolStripMenuItem)
            AddHandler wToolStripMenuItem.Click, AddressOf ToolStripMenuItemItem1_Click
        Next
    End Sub

    ''' <summary>
    ''' Handles a click on any item built in ContextMenuStripItem1_Opening; sender is the item
    ''' itself, so its Tag and Text identify the choice.
    ''' </summary>
    Private Sub ToolStripMenuItemItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim wToolStripItem As ToolStripItem
        wToolStripItem = CType(sender, ToolStripItem)

        '****************************
        '   選択コードの保存
        '****************************
        '--収入
        gtypCommonFormChart.Item1 = CType(wToolStripItem.Tag, Integer)

        '*表示制御
        LinkLabelItem1.Text = wToolStripItem.Text
        mSubMenuListText()

        '****************************
        '   チャートの表示
        '****************************
        '--3D,ライン,棒＿メイン
        mSubChart_Main()
    End Sub

    Private Sub LinkLabelItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelItem1.Click
        ' Showing at (0, Height) relative to the label places the menu's top-left corner at the
        ' label's bottom-left, so the menu drops straight down beneath it; this raises the Opening
        ' event, which rebuilds the items.
        Me.ContextMenuStripItem1.Show(LinkLabelItem1, 0, LinkLabelItem1.Height())
    End Sub

    ''' <summary>
    ''' Applies legend visibility to the chart whenever the check state changes, whether a click or
    ''' code changed it.
    ''' </summary>
    Private Sub ToolStripMenuItemLegend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLegend.CheckedChanged
        If ToolStripMenuItemLegend.Checked = True Then
            Me.ChartControlMain.Legend.Visible = True
        Else
            Me.ChartControlMain.Legend.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Flipping Checked here raises CheckedChanged, which updates the chart legend before the new
    ''' state is copied into gtypCommonFormChart.Legend.
    ''' </summary>
    Private Sub ToolStripMenuItemLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemLegend.Click
        If ToolStripMenuItemLegend.Checked = True Then
            ToolStripMenuItemLegend.Checked = False
            gtypCommonFormChart.Legend = False
        Else
            ToolStripMenuItemLegend.Checked = True
            gtypCommonFormChart.Legend = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecks every entry in the palette submenu so that a handler can then check exactly one
    ''' item.
    ''' </summary>
    Private Sub mSubToolStripMenuItemPaletteCheckClear()

        Dim wIndex As Integer
        Dim wStartIndex As Integer = 0
        ' An empty submenu gives bounds 0 To -1, so the loop does nothing.
        Dim wEndIndex As Integer = ToolStripMenuItemPalette.DropDownItems.Count - 1
        Dim wToolStripMenuItem As ToolStripMenuItem

        For wIndex = wStartIndex To wEndIndex
            ' Each entry is cast to ToolStripMenuItem, so a separator or any other item type in
            ' this submenu would make the cast throw.
            wToolStripMenuItem = CType(ToolStripMenuItemPalette.DropDownItems(wIndex), ToolStripMenuItem)
            wToolStripMenuItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Every palette handler in this file follows the same four steps: clear all checks, set the
    ''' chart's PaletteName, store the same name in gtypCommonFormChart.Palette, then check its own
    ''' item. Clearing before checking leaves only the clicked item checked.
    ''' </summary>
    Private Sub ToolStripMenuItemPalette_Apex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Apex.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Apex.Name
        gtypCommonFormChart.Palette = Palettes.Apex.Name
        Me.ToolStripMenuItemPalette_Apex.Checked = True
    End Sub

    Private Sub ToolStripMenuItemPalette_Aspect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Aspect.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Aspect.Name
        gtypCommonFormChart.Palette = Palettes.Aspect.Name
        Me.ToolStripMenuItemPalette_Aspect.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_BlackAndWhite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_BlackAndWhite.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.BlackAndWhite.Name
        gtypCommonFormChart.Palette = Palettes.BlackAndWhite.Name
        Me.ToolStripMenuItemPalette_BlackAndWhite.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Chameleon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Chameleon.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Chameleon.Name
        gtypCommonFormChart.Palette = Palettes.Chameleon.Name
        Me.ToolStripMenuItemPalette_Chameleon.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Civic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Civic.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Civic.Name
        gtypCommonFormChart.Palette = Palettes.Civic.Name
        Me.ToolStripMenuItemPalette_Civic.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Concourse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Concourse.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Concourse.Name
        gtypCommonFormChart.Palette = Palettes.Concourse.Name
        Me.ToolStripMenuItemPalette_Concourse.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Equity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Equity.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Equity.Name
        gtypCommonFormChart.Palette = Palettes.Equity.Name
        Me.ToolStripMenuItemPalette_Equity.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Flow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Flow.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Flow.Name
        gtypCommonFormChart.Palette = Palettes.Flow.Name
        Me.ToolStripMenuItemPalette_Flow.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Foundry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Foundry.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Foundry.Name
        gtypCommonFormChart.Palette = Palettes.Foundry.Name
        Me.ToolStripMenuItemPalette_Foundry.Checked = True

    End Sub

    ''' <summary>
    ''' The handler name is spelled Graycale, but it is wired to ToolStripMenuItemPalette_Grayscale
    ''' and applies Palettes.Grayscale.
    ''' </summary>
    Private Sub ToolStripMenuItemPalette_Graycale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Grayscale.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Grayscale.Name
        gtypCommonFormChart.Palette = Palettes.Grayscale.Name
        Me.ToolStripMenuItemPalette_Grayscale.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_InAFog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_InAFog.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.InAFog.Name
        gtypCommonFormChart.Palette = Palettes.InAFog.Name
        Me.ToolStripMenuItemPalette_InAFog.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Median_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Median.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Median.Name
        gtypCommonFormChart.Palette = Palettes.Median.Name
        Me.ToolStripMenuItemPalette_Median.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Metro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Metro.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Metro.Name
        gtypCommonFormChart.Palette = Palettes.Metro.Name
        Me.ToolStripMenuItemPalette_Metro.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Mixed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Mixed.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Mixed.Name
        gtypCommonFormChart.Palette = Palettes.Mixed.Name
        Me.ToolStripMenuItemPalette_Mixed.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Module_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Module.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Module.Name
        gtypCommonFormChart.Palette = Palettes.Module.Name
        Me.ToolStripMenuItemPalette_Module.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_NatureColors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_NatureColors.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.NatureColors.Name
        gtypCommonFormChart.Palette = Palettes.NatureColors.Name
        Me.ToolStripMenuItemPalette_NatureColors.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_NorthernLights_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_NorthernLights.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.NorthernLights.Name
        gtypCommonFormChart.Palette = Palettes.NorthernLights.Name
        Me.ToolStripMenuItemPalette_NorthernLights.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Office_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Office.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Office.Name
        gtypCommonFormChart.Palette = Palettes.Office.Name
        Me.ToolStripMenuItemPalette_Office.Checked = True

    End Sub

    ''' <summary>
    ''' The menu item is named Opulents, while the palette applied and stored is Palettes.Opulent.
    ''' </summary>
    Private Sub ToolStripMenuItemPalette_Opulents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Opulents.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Opulent.Name
        gtypCommonFormChart.Palette = Palettes.Opulent.Name
        Me.ToolStripMenuItemPalette_Opulents.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Origin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Origin.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Origin.Name
        gtypCommonFormChart.Palette = Palettes.Origin.Name
        Me.ToolStripMenuItemPalette_Origin.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Paper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Paper.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Paper.Name
        gtypCommonFormChart.Palette = Palettes.Paper.Name
        Me.ToolStripMenuItemPalette_Paper.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_PastelKit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_PastelKit.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.PastelKit.Name
        gtypCommonFormChart.Palette = Palettes.PastelKit.Name
        Me.ToolStripMenuItemPalette_PastelKit.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Solstice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Solstice.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Solstice.Name
        gtypCommonFormChart.Palette = Palettes.Solstice.Name
        Me.ToolStripMenuItemPalette_Solstice.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Technic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Technic.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Technic.Name
        gtypCommonFormChart.Palette = Palettes.Technic.Name
        Me.ToolStripMenuItemPalette_Technic.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_TerracottaPie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_TerracottaPie.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.TerracottaPie.Name
        gtypCommonFormChart.Palette = Palettes.TerracottaPie.Name
        Me.ToolStripMenuItemPalette_TerracottaPie.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_TheTrees_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_TheTrees.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.TheTrees.Name
        gtypCommonFormChart.Palette = Palettes.TheTrees.Name
        Me.ToolStripMenuItemPalette_TheTrees.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Trek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Trek.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Trek.Name
        gtypCommonFormChart.Palette = Palettes.Trek.Name
        Me.ToolStripMenuItemPalette_Trek.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Urban_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Urban.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Urban.Name
        gtypCommonFormChart.Palette = Palettes.Urban.Name
        Me.ToolStripMenuItemPalette_Urban.Checked = True

    End Sub

    Private Sub ToolStripMenuItemPalette_Verve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPalette_Verve.Click
        mSubToolStripMenuItemPaletteCheckClear()
        Me.ChartControlMain.PaletteName = Palettes.Verve.Name
        gtypCommonFormChart.Palette = Palettes.Verve.Name
        Me.ToolStripMenuItemPalette_Verve.Checked = True

    End Sub

    ''' <summary>
    ''' The 2D and 3D items differ only in the flag passed to mSubViewTypeChange: False for 2D, True
    ''' for 3D.
    ''' </summary>
    Private Sub ToolStripMenuItem2D_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2D.Click
        mSubViewTypeChange(False)
    End Sub

    Private Sub ToolStripMenuItem3D_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3D.Click
        mSubViewTypeChange(True)
    End Sub

    ''' <summary>
    ''' Checks the palette submenu item whose palette name equals the stored
    ''' gtypCommonFormChart.Palette. It only sets a check and never clears one, so any other check
    ''' already set stays unless mSubToolStripMenuItemPaletteCheckClear runs first.
    ''' </summary>
    Private Sub mSubPaletteCheck()
        Dim wPalette As String

        wPalette = gtypCommonFormChart.Palette

        ' Each Case compares the stored string with a palette's Name, and the first equal one
        ' wins. A name that matches no Case checks nothing.
        Select Case wPalette
            Case Is = Palettes.Apex.Name
                ToolStripMenuItemPalette_Apex.Checked = True

            Case Is = Palettes.Aspect.Name
                ToolStripMenuItemPalette_Aspect.Checked = True

            Case Is = Palettes.BlackAndWhite.Name
                ToolStripMenuItemPalette_BlackAndWhite.Checked = True

            Case Is = Palettes.Chameleon.Name
                ToolStripMenuItemPalette_Chameleon.Checked = True

            Case Is = Palettes.Civic.Name
                ToolStripMenuItemPalette_Civic.Checked = True

            Case Is = Palettes.Concourse.Name
                ToolStripMenuItemPalette_Concourse.Checked = True

            Case Is = Palettes.Equity.Name
                ToolStripMenuItemPalette_Equity.Checked = True

            Case Is = Palettes.Flow.Name
                ToolStripMenuItemPalette_Flow.Checked = True

            Case Is = Palettes.Foundry.Name
                ToolStripMenuItemPalette_Foundry.Checked = True

            Case Is = Palettes.Grayscale.Name
                ToolStripMenuItemPalette_Grayscale.Checked = True

            Case Is = Palettes.InAFog.Name
                ToolStripMenuItemPalette_InAFog.Checked = True

            Case Is = Palettes.Median.Name
                ToolStripMenuItemPalette_Median.Checked = True

            Case Is = Palettes.Metro.Name
                ToolStripMenuItemPalette_Metro.Checked = True

            Case Is = Palettes.Mixed.Name
                ToolStripMenuItemPalette_Mixed.Checked = True

            Case Is = Palettes.Module.Name
                ToolStripMenuItemPalette_Module.Checked = True

            Case Is = Palettes.NatureColors.Name
                ToolStripMenuItemPalette_NatureColors.Checked = True

            Case Is = Palettes.NorthernLights.Name
                ToolStripMenuItemPalette_NorthernLights.Checked = True

            Case Is = Palettes.Office.Name
                ToolStripMenuItemPalette_Office.Checked = True

            Case Is = Palettes.Opulent.Name
                ToolStripMenuItemPalette_Opulents.Checked = True

            ' A stored Oriel palette name checks the Origin item, because this menu has no
            ' separate Oriel item handled here; the next Case gives the same result for Origin
            ' itself.
            Case Is = Palettes.Oriel.Name
                ToolStripMenuItemPalette_Origin.Checked = True

            Case Is = Palettes.Origin.Name
                ToolStripMenuItemPalette_Origin.Checked = True

            Case Is = Palettes.Paper.Name
                ToolStripMenuItemPalette_Paper.Checked = True

            Case Is = Palettes.PastelKit.Name
                ToolStripMenuItemPalette_PastelKit.Checked = True

            Case Is = Palettes.Solstice.Name
                ToolStripMenuItemPalette_Solstice.Checked = True

            Case Is = Palettes.Technic.Name
                ToolStripMenuItemPalette_Technic.Checked = True

            Case Is = Palettes.TerracottaPie.Name
                ToolStripMenuItemPalette_TerracottaPie.Checked = True

            Case Is = Palettes.TheTrees.Name
                ToolStripMenuItemPalette_TheTrees.Checked = True

            Case Is = Palettes.Trek.Name
                ToolStripMenuItemPalette_Trek.Checked = True

            Case Is = Palettes.Urban.Name
                ToolStripMenuItemPalette_Urban.Checked = True

            Case Is = Palettes.Verve.Name
                ToolStripMenuItemPalette_Verve.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Opens the chart help page through Process.Start, which hands the web address to the shell's
    ''' default handler.
    ''' </summary>
    Private Sub ToolStripMenuItemChartHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemChartHelp.Click
        Try
            '****************************
            '   処理実行
            '****************************
            Dim wProcess As New Process
            wProcess = Process.Start("http://www.help-site.example/software/lifeplus_onlinehelp_08.htm")

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LinkLabelChartFlagAccount_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelChartFlagAccount.LinkClicked
        Dim wFormChartFlagAccount As FormChartFlagAccount = New FormChartFlagAccount
        ' ShowDialog(Me) blocks until the dialog closes, so the status checked next is whatever
        ' gtypCommonFormChartFlagAccount holds after the dialog is gone.
        wFormChartFlagAccount.ShowDialog(Me)

        '******************************
        '   戻りステータスチェック
        '******************************
        Select Case gtypCommonFormChartFlagAccount.Status
            Case 0
            Case Else
                '-- 終了
                Exit Sub
        End Select

        '********************************
        '   チェックあり,なしでの書式設定
        '********************************
        Dim wFont As Font
        wFont = Me.LinkLabelChartFlagAccount.Font
        ' AllSelect True gives a regular font and any other value gives bold, so bold marks the
        ' link whenever AllSelect is not True. New Font(font, style) keeps the current family and
        ' size and changes only the style.
        If gtypCommonFormChartFlagAccount.AllSelect = True Then
            Me.LinkLabelChartFlagAccount.Font = New Font(Me.LinkLabelChartFlagAccount.Font, FontStyle.Regular)
        Else
            Me.LinkLabelChartFlagAccount.Font = New Font(Me.LinkLabelChartFlagAccount.Font, FontStyle.Bold)
        End If
        '****************************
        '   チャートの表示
        '****************************
        '--3D,ライン,棒＿メイン
        mSubChart_Main()
    End Sub

    Private Sub LinkLabelChartFlagItem_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelChartFlagItem.LinkClicked
        Dim wFormChartFlagItem As FormChartFlagItem = New FormChartFlagItem
        ' Same flow as the account link, but it reads gtypCommonFormChartFlagItem after the item
        ' dialog closes.
        wFormChartFlagItem.ShowDialog(Me)

        '******************************
        '   戻りステータスチェック
        '******************************
        Select Case gtypCommonFormChartFlagItem.Status
            Case 0
            Case Else
                '-- 終了
                Exit Sub
        End Select

        '********************************
        '   チェックあり,なしでの書式設定
        '********************************
        Dim wFont As Font
        wFont = Me.LinkLabelChartFlagItem.Font
        ' AllSelect True gives the item link a regular font and any other value makes it bold, on
        ' the same rule as the account link.
        If gtypCommonFormChartFlagItem.AllSelect = True Then
            Me.LinkLabelChartFlagItem.Font = New Font(Me.LinkLabelChartFlagItem.Font, FontStyle.Regular)
        Else
            Me.LinkLabelChartFlagItem.Font = New Font(Me.LinkLabelChartFlagItem.Font, FontStyle.Bold)
        End If
        '****************************
        '   チャートの表示
        '****************************
        '--3D,ライン,棒＿メイン
        mSubChart_Main()
    End Sub

    Private Sub LinkLabelChart2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelChart2.LinkClicked
        ' Drops ContextMenuStripChart2 directly below LinkLabelChart2, the same placement used for
        ' ContextMenuStripItem1.
        Me.ContextMenuStripChart2.Show(Me.LinkLabelChart2, 0, Me.LinkLabelChart2.Height)
    End Sub

    Private Sub ToolStripMenuItemStackedSplineArea_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemStackedSplineArea.Click
        ' The chosen view type is stored before mSubViewTypeChange(False) runs, so a 2D view
        ' change made there can read it. mSubMenuListText runs last, after the view has changed.
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.StackedSplineArea
        mSubViewTypeChange(False)
        mSubMenuListText()
    End Sub

    Private Sub ToolStripMenuItemFullStackedSplineArea_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemFullStackedSplineArea.Click
        ' Same sequence as the stacked spline area item, storing FullStackedSplineArea instead.
        gtypCommonFormChart.Chart2 = DevExpress.XtraCharts.ViewType.FullStackedSplineArea
        mSubViewTypeChange(False)
        mSubMenuListText()
    End Sub

End Class
