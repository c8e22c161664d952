' Declares the designer half of a schedule form: seven memo labels, a DevExpress date editor, a
' help link and a cancel button, all WithEvents so handlers can bind to them. It also holds
' per-form state for a selected date and index, four array lists and a flag. Dispose releases the
' designer container, then the base form.
Imports System.Data.SqlClient

Imports DevExpress.XtraEditors

Imports MetaData.LibraryClass
Imports MetaData.LibraryCommon
Imports MetaData.LibraryConfig
Imports MetaData.LibraryConstant
Imports MetaData.LibraryDataSet
Imports MetaData.LibraryEnumerations
Imports MetaData.LibraryMessage

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSchedule
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit dispose, not from the finalizer, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally means base cleanup still happens when releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelMemo7 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo6 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo5 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo4 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo3 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo2 As System.Windows.Forms.Label
    Friend WithEvents LabelMemo1 As System.Windows.Forms.Label
    Friend WithEvents DateEditMain As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LinkLabelHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Private mdatSelectDay As Date
    Private mintSelectIndex As Integer = 0
    ''' <summary>
    ''' Each list is created with the instance, so all four start empty rather than Nothing.
    ''' </summary>
    Private marrTableDay As ArrayList = New ArrayList
    Private marrTableComment As ArrayList = New ArrayList
    Private marrTableHolyday As ArrayList = New ArrayList
    Private marrTableSaturday As ArrayList = New ArrayList

    Private mbooEditValueChanged_Flag As Boolean = True

End Class
