' Main window form, declared Partial so its members join any other Partial declarations of
' FormMain in one class. It holds the state for an input list of ten columns and a move list of
' eight, plus week and month summary tables, lookup collections of names and account settings,
' print column widths and a set of Boolean flags. The column constants give fixed positions in
' those lists and tables, so they must match the order the columns are built in. Dispose releases
' the components container before the base form, and the constructor only runs
' InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the container throws, so the form's
        ' own resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' such as the container must not be touched then; the Nothing check covers a form with
            ' no container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and assigning
    ''' a new instance moves the handlers to it.
    ''' </summary>
    Friend WithEvents ImageListMain As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripButtonInputOrientation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemInputOrientation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemDbClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonSearch As System.Windows.Forms.ToolStripButton

#Region "メンバー変数"
    ''' <summary>
    ''' Keys and values are strings, and Add on an existing key appends rather than replaces, so
    ''' Item then returns the values joined by commas.
    ''' </summary>
    Private mobjInputAssistItemID1 As New Specialized.NameValueCollection  '項目１名称
    Private mobjInputAssistItemID2 As New Specialized.NameValueCollection  '項目２名称
    Private mobjInputAssistItemBalanceKbn As New Specialized.NameValueCollection    '科目区分
    Private mobjTableAccount As New ArrayList   '入力用口座名称
    Private mobjTableRowIndex As New Collections.Specialized.NameValueCollection
    Private mobjTableColIndex As New Collections.Specialized.NameValueCollection
    ''' <summary>
    ''' These five ArrayLists line up by index only if every add and clear touches all of them
    ''' together.
    ''' </summary>
    Private marrTableDataKbn As New ArrayList   'テーブルデータ区分
    Private marrTableBalanceKbn As New ArrayList    'テーブル科目区分
    Private marrTableItem1Id As New ArrayList   'テーブル項目ID１
    Private marrTableItem2Id As New ArrayList   'テーブル項目ID２
    Private marrTableAccountId As New ArrayList 'テーブル口座ID

    ''' <summary>
    ''' Nothing whenever no combo box cell is being edited.
    ''' </summary>
    Private dataGridViewComboBox As DataGridViewComboBoxEditingControl = Nothing
    ''' <summary>
    ''' Each flag starts True, and nothing in this class sets it back, so a False persists until
    ''' code assigns True again.
    ''' </summary>
    Private mbooDataGridViewInput_CellValueChanged_Event As Boolean = True
    Private mbooDataGridViewInput_CellValueChanged_Event_GoodsAddFlag As Boolean = True
    Private mbooDataGridViewInputMove_CellValueChanged_Event As Boolean = True
    Private mbooDataGridViewComboBox_SelectedIndexChanged_Event As Boolean = True
    Private mbooDataGridViewComboBoxInputItem2_SelectedIndexChanged_Event As Boolean = True
    Private mbooSubDefaultInsert_DoubleInsertFlag As Boolean = True
    Private mboomSubDefaultInsert_Input_Events As Boolean = True
    Private mboomSubDefaultInsert_InputMove_Events As Boolean = True
    Private mbooComboBoxAccount_SelectedIndexChanged_Events As Boolean = True
    Private mintDefaultItem1 As Integer  '項目１デフォルト選択列インデックス
    Private mintDefaultItem2 As Integer '項目2デフォルト選択列インデックス
    Private mintDefaultAccountFrom As Integer   '口座デフォルト選択列インデックス
    Private mintDefaultAccountTo As Integer '口座デフォルト選択列インデックス

    '共通変数
    Private mbooGoodsAddFlag As Boolean = False
    Private mstrGoodsItem As String
    Private mbooShopAddFlag As Boolean = False
    Private mstrShopItem As String
    Private mbooDbClose As Boolean = False

    '印刷用変数
    Private mintColumnWidth_InputDate As Integer = 0
    Private mintColumnWidth_InputItem1 As Integer = 0
    Private mintColumnWidth_InputItem2 As Integer = 0
    Private mintColumnWidth_InputGoods As Integer = 0
    Private mintColumnWidth_InputAmount As Integer = 0
    Private mintColumnWidth_InputShop As Integer = 0
    Private mintColumnWidth_InputAccount As Integer = 0
    Private mintColumnWidth_InputComment As Integer = 0
    Private mintColumnWidth_InputDebitDate As Integer = 0
    Private mintColumnWidth_MoveDate As Integer = 0
    Private mintColumnWidth_MoveAccountFrom As Integer = 0
    Private mintColumnWidth_MoveAccountTo As Integer = 0
    Private mintColumnWidth_MoveAmountFrom As Integer = 0
    Private mintColumnWidth_MoveAmountTo As Integer = 0
    Private mintColumnWidth_MoveComment As Integer = 0
    Private mintColumnWidth_TableWeekItem As Integer = 0
    ''' <summary>
    ''' Upper bound 6 gives seven elements, indexes 0 to 6, one per day column 1 to 7 of the week
    ''' table, between the item name at 0 and the week total at 8.
    ''' </summary>
    Private mintColumnWidth_TableWeekD(6) As Integer
    Private mintColumnWidth_TableWeekWeekSum As Integer = 0
    Private mintColumnWidth_TableWeekMonthSum As Integer = 0
    Private mintColumnWidth_TableWeekBudget As Integer = 0
    Private mintColumnWidth_TableMonthItem As Integer = 0
    ''' <summary>
    ''' Upper bound 11 gives twelve elements, matching month table columns 1 to 12 between the item
    ''' name at 0 and the total at 13.
    ''' </summary>
    Private mintColumnWidth_TableMonthM(11) As Integer
    Private mintColumnWidth_TableMonthYearSum As Integer = 0
    Private mintColumnWidth_TableMonthBudget As Integer = 0

#End Region

#Region "メンバー定数"

    '入力画面　データグリッドのインデックス定数
    Private Const mC_ColumnIndex_InputId As Integer = 0
    Private Const mC_ColumnIndex_InputDate As Integer = 1
    Private Const mC_ColumnIndex_InputItem1 As Integer = 2
    Private Const mC_ColumnIndex_InputItem2 As Integer = 3
    Private Const mC_ColumnIndex_InputGoods As Integer = 4
    Private Const mC_ColumnIndex_InputAmount As Integer = 5
    Private Const mC_ColumnIndex_InputShop As Integer = 6
    Private Const mC_ColumnIndex_InputAccount As Integer = 7
    Private Const mC_ColumnIndex_InputComment As Integer = 8
    Private Const mC_ColumnIndex_InputDebitDate As Integer = 9

    '移動画面
    Private Const mC_ColumnIndex_MoveDate As Integer = 0
    Private Const mC_ColumnIndex_MoveAccountFrom As Integer = 1
    Private Const mC_ColumnIndex_MoveAccountTo As Integer = 2
    Private Const mC_ColumnIndex_MoveAmountFrom As Integer = 3
    Private Const mC_ColumnIndex_MoveAmountTo As Integer = 4
    Private Const mC_ColumnIndex_MoveComment As Integer = 5
    Private Const mC_ColumnIndex_MoveId As Integer = 6
    Private Const mC_ColumnIndex_MoveAutoInput As Integer = 7

    '入力　テーブル
    Private Const mC_TableWeek_Col_ItemName As Integer = 0
    ''' <summary>
    ''' 8 follows the name column and seven day columns: 0 + 7 + 1.
    ''' </summary>
    Private Const mC_TableWeek_Col_WeekTotal As Integer = 8
    Private Const mC_TableWeek_Col_MonthTotal As Integer = 9
    Private Const mC_TableWeek_Col_Budget As Integer = 10
    Private Const mC_TableMonth_Col_ItemName As Integer = 0
    ''' <summary>
    ''' 13 follows the name column and twelve month columns: 0 + 12 + 1.
    ''' </summary>
    Private Const mC_TableMonth_Col_Total As Integer = 13
    Private Const mC_TableMonth_Col_Budget As Integer = 14

    '入力/移動タブ定数
    Private Const mC_TabIndex_Input As Integer = 0
    Private Const mC_TabIndex_Move As Integer = 1

    ''' <summary>
    ''' The two prefixes differ at the fifth character (":" versus "2"), so a StartsWith test for
    ''' one never matches a key carrying the other.
    ''' </summary>
    Private Const mC_TableItemPrefix As String = "Item:"
    Private Const mC_TableItem2Prefix As String = "Item2:"
    ''' <summary>
    ''' Display text paired with id 0 for the all-accounts choice.
    ''' </summary>
    Private Const mC_AllAcountText As String = "<全ての口座>"
    Private Const mC_AllAcount As Integer = 0
    ''' <summary>
    ''' Both markers are three characters, a full-width space, a sign and a space, so swapping one
    ''' for the other keeps the text length unchanged.
    ''' </summary>
    Private Const mC_TableItemDetails_Open As String = "　- "
    Private Const mC_TableItemDetails_Close As String = "　+ "

    '入力アシスト用コレクション
    Private mobjInputAssistItem1 As New Specialized.NameValueCollection 'アシスト用コレクション
    Private mobjInputAssistItem2 As New Specialized.NameValueCollection 'アシスト用コレクション
    Private mobjInputAssistShop As New Specialized.NameValueCollection  'アシスト用コレクション
    Private mobjInputAssistGoods As New Specialized.NameValueCollection 'アシスト用コレクション
    Private mobjInputAssistAccount As New Specialized.NameValueCollection   'アシスト用コレクション

    ''' <summary>
    ''' An index means the same account in all six lists only if they are filled in the same order.
    ''' </summary>
    Private marrInputAssistAccount_AccountKbn As New ArrayList  '口座区分 DBの値
    Private marrInputAssistAccount_CloseDay As New ArrayList    '締め日
    Private marrInputAssistAccount_DebitMonth As New ArrayList  '引き落とし月
    Private marrInputAssistAccount_DebitDay As New ArrayList    '引き落とし日
    Private marrInputAssistAccount_HolidayKbn As New ArrayList  '休日区分
    Private marrInputAssistAccount_AutoInputKbn As New ArrayList '自動入力区分
    Private mobjInputAssistCurrencyId As New Specialized.NameValueCollection

#End Region

    ''' <summary>
    ''' The field initializers above run before this body, so the collections already exist when
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
