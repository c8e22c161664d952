Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelDay8 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay8 As System.Windows.Forms.Label
    Friend WithEvents PanelDay7 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay7 As System.Windows.Forms.Label
    Friend WithEvents PanelDay6 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay6 As System.Windows.Forms.Label
    Friend WithEvents PanelDay5 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay5 As System.Windows.Forms.Label
    Friend WithEvents PanelDay4 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay4 As System.Windows.Forms.Label
    Friend WithEvents PanelDay3 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay3 As System.Windows.Forms.Label
    Friend WithEvents PanelDay2 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay2 As System.Windows.Forms.Label
    Friend WithEvents PanelDay1 As System.Windows.Forms.Panel
    Friend WithEvents LabelDay1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabelNextDate1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPreviousDate1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelMemo38 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo37 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo36 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo39 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo42 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo41 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo40 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo35 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo34 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo33 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo32 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo31 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo30 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo29 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo28 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo27 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo26 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo25 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo24 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo23 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo22 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo21 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo20 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo19 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo18 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo17 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo16 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo15 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo14 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo13 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo12 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo11 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo10 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo9 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo8 As System.Windows.Forms.Label

End Class
