' Declares the record types that ModuleControl uses to pass one call's inputs or results as a
' single value, grouped into regions by form. Most of them begin with an Integer Status, and
' list-shaped results are held as several ArrayLists in which index i of every list in one
' structure describes the same row. Each Save structure for window layout repeats its Load
' counterpart field for field and adds a FormName. These are value types whose ArrayList fields
' are references, so copying a structure shares its lists instead of duplicating them, and every
' list stays Nothing until a caller assigns one.
Partial Module ModuleControl

#Region " アプリケーション処理 "

#Region " プログラム情報 (FormMain) "

   ''' <summary>
   ''' Every list here is a reference that starts as Nothing, so each must get a New ArrayList
   ''' before Add is called. The names pair a Key list with a Data list (TableAccount, AssistItem,
   ''' AssistItemBalanceKbn, AssistShop, AssistGoods, AssistAccount). The type does not enforce
   ''' equal lengths, so whoever fills one list of a pair must add to its partner at the same index.
   ''' </summary>
   Public Structure TypeC_FormMain_Initialize
      Dim Status As Integer
      Dim TableAccountKeyList As System.Collections.ArrayList
      Dim TableAccountDataList As System.Collections.ArrayList
      Dim AssistItemKeyList As System.Collections.ArrayList
      Dim AssistItemDataList As System.Collections.ArrayList
      Dim AssistItemBalanceKbnDataList As System.Collections.ArrayList
      Dim AssistItemBalanceKbnKeyList As System.Collections.ArrayList
      Dim AssistItem1IDList As System.Collections.ArrayList
      Dim AssistItem2IDList As System.Collections.ArrayList
      Dim AssistShopKeyList As System.Collections.ArrayList
      Dim AssistShopDataList As System.Collections.ArrayList
      Dim AssistGoodsKeyList As System.Collections.ArrayList
      Dim AssistGoodsDataList As System.Collections.ArrayList
      Dim AssistAccountKeyList As System.Collections.ArrayList
      Dim AssistAccountDataList As System.Collections.ArrayList
      Dim AssistAccountKbnList As System.Collections.ArrayList
      Dim AssistAccountCloseDayList As System.Collections.ArrayList
      Dim AssistAccountDebitMonthList As System.Collections.ArrayList
      Dim AssistAccountDebitDayList As System.Collections.ArrayList
      Dim AssistAccountHolidayKbnList As System.Collections.ArrayList
      Dim AssistAccountAutoInputKbnList As System.Collections.ArrayList
      Dim AssistCurrencyIdList As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' SelectDefaultItem is a Boolean here but an Integer in TypeC_FormOption_Load and
   ''' TypeC_FormOption_OK, so moving that value between these types needs an explicit conversion
   ''' under Option Strict. The Color fields are plain Integers with the same names and order as in
   ''' the FormOption structures.
   ''' </summary>
   Public Structure TypeC_FormMain_Load
      Dim Status As Integer
      Dim DefaultAccountId As Integer
      Dim SelectDefaultItem As Boolean
      Dim SelectItem2Action As Integer
      Dim FirstMonthOfYear As Integer
      Dim FirstDayOfMonth As Integer
      Dim FirstDayOfWeek As Integer
      Dim MoveShowFlag As Integer
      Dim MoveSumShowFlag As Integer
      Dim ColorZan As Integer
      Dim ColorSyunyuSum As Integer
      Dim ColorSyunyu As Integer
      Dim ColorSyunyuDetails As Integer
      Dim ColorSyunyuMove As Integer
      Dim ColorSyunyuMoveDetails As Integer
      Dim ColorSisyutuSum As Integer
      Dim ColorSisyutu As Integer
      Dim ColorSisyutuDetails As Integer
      Dim ColorSisyutuMove As Integer
      Dim ColorSisyutuMoveDetails As Integer
      Dim ColorProfit As Integer
      Dim ColorSelectColum As Integer
      Dim ColorCreditInput As Integer
      ''' <summary>
      ''' HolidayMonth, HolidayDay and HolidayName are separate lists, so entry i of the three
      ''' together forms one row. Unlike TypeC_FormOption_Load, no id list is carried here.
      ''' </summary>
      Dim HolidayMonth As System.Collections.ArrayList
      Dim HolidayDay As System.Collections.ArrayList
      Dim HolidayName As System.Collections.ArrayList
      Dim DefaultItem1 As Integer
      Dim InitializeFlag As Boolean
      Dim ToolBarFlag As Boolean
      ''' <summary>
      ''' AutoInputDate, AutoInputItem and AutoInputAmount form rows the same way, so all three must
      ''' grow together. Reading index i from one list that is shorter than the others throws
      ''' ArgumentOutOfRangeException.
      ''' </summary>
      Dim AutoInputDate As System.Collections.ArrayList
      Dim AutoInputItem As System.Collections.ArrayList
      Dim AutoInputAmount As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' WindowState is typed as System.Windows.Forms.FormWindowState, so it can be assigned to a
   ''' form's WindowState property without conversion. Every size and width is an Integer that
   ''' defaults to 0 when never set.
   ''' </summary>
   Public Structure TypeC_FormMain_FormPosition_Load
      Dim Status As Integer
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
      Dim SplitterDistance As Integer
      Dim InputOrientation As Integer
      Dim ColumWidthInputCalendar As Integer
      Dim ColumWidthInputItem1 As Integer
      Dim ColumWidthInputItem2 As Integer
      Dim ColumWidthInputGoods As Integer
      Dim ColumWidthInputShop As Integer
      Dim ColumWidthInputAmount As Integer
      Dim ColumWidthInputAccount As Integer
      Dim ColumWidthInputComment As Integer
      Dim ColumWidthInputDebitDate As Integer
      Dim ColumWidthMoveCalendar As Integer
      Dim ColumWidthMoveAccountFrom As Integer
      Dim ColumWidthMoveAccountTo As Integer
      Dim ColumWidthMoveAmountFrom As Integer
      Dim ColumWidthMoveAmountTo As Integer
      Dim ColumWidthMoveComment As Integer
      ''' <summary>
      ''' The week table has an item column, seven day columns D1 to D7, then week sum, month sum
      ''' and budget. TypeC_FormMainTableWeekList has lists in the same order.
      ''' </summary>
      Dim ColumWidthTableWeekItem As Integer
      Dim ColumWidthTableWeekD1 As Integer
      Dim ColumWidthTableWeekD2 As Integer
      Dim ColumWidthTableWeekD3 As Integer
      Dim ColumWidthTableWeekD4 As Integer
      Dim ColumWidthTableWeekD5 As Integer
      Dim ColumWidthTableWeekD6 As Integer
      Dim ColumWidthTableWeekD7 As Integer
      Dim ColumWidthTableWeekWeekSum As Integer
      Dim ColumWidthTableWeekMonthSum As Integer
      Dim ColumWidthTableWeekBudget As Integer
      ''' <summary>
      ''' The month table has an item column, twelve columns M1 to M12, then year sum and budget.
      ''' These match in count the TableAmountM1 to TableAmountM12, TableMonthAmount and
      ''' TableBudgetZan lists of TypeC_FormMainTableMonthList.
      ''' </summary>
      Dim ColumWidthTableMonthItem As Integer
      Dim ColumWidthTableMonthM1 As Integer
      Dim ColumWidthTableMonthM2 As Integer
      Dim ColumWidthTableMonthM3 As Integer
      Dim ColumWidthTableMonthM4 As Integer
      Dim ColumWidthTableMonthM5 As Integer
      Dim ColumWidthTableMonthM6 As Integer
      Dim ColumWidthTableMonthM7 As Integer
      Dim ColumWidthTableMonthM8 As Integer
      Dim ColumWidthTableMonthM9 As Integer
      Dim ColumWidthTableMonthM10 As Integer
      Dim ColumWidthTableMonthM11 As Integer
      Dim ColumWidthTableMonthM12 As Integer
      Dim ColumWidthTableMonthYearSum As Integer
      Dim ColumWidthTableMonthBudget As Integer
   End Structure

   ''' <summary>
   ''' Apart from the added FormName, the fields have the same names and types as
   ''' TypeC_FormMain_FormPosition_Load. Any column width added to one must be added to the other,
   ''' or values will not carry across when copied member by member.
   ''' </summary>
   Public Structure TypeC_FormMain_FormPosition_Save
      Dim Status As Integer
      Dim FormName As String
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
      Dim SplitterDistance As Integer
      Dim InputOrientation As Integer
      Dim ColumWidthInputCalendar As Integer
      Dim ColumWidthInputItem1 As Integer
      Dim ColumWidthInputItem2 As Integer
      Dim ColumWidthInputGoods As Integer
      Dim ColumWidthInputShop As Integer
      Dim ColumWidthInputAmount As Integer
      Dim ColumWidthInputAccount As Integer
      Dim ColumWidthInputComment As Integer
      Dim ColumWidthInputDebitDate As Integer
      Dim ColumWidthMoveCalendar As Integer
      Dim ColumWidthMoveAccountFrom As Integer
      Dim ColumWidthMoveAccountTo As Integer
      Dim ColumWidthMoveAmountFrom As Integer
      Dim ColumWidthMoveAmountTo As Integer
      Dim ColumWidthMoveComment As Integer
      Dim ColumWidthTableWeekItem As Integer
      Dim ColumWidthTableWeekD1 As Integer
      Dim ColumWidthTableWeekD2 As Integer
      Dim ColumWidthTableWeekD3 As Integer
      Dim ColumWidthTableWeekD4 As Integer
      Dim ColumWidthTableWeekD5 As Integer
      Dim ColumWidthTableWeekD6 As Integer
      Dim ColumWidthTableWeekD7 As Integer
      Dim ColumWidthTableWeekWeekSum As Integer
      Dim ColumWidthTableWeekMonthSum As Integer
      Dim ColumWidthTableWeekBudget As Integer
      Dim ColumWidthTableMonthItem As Integer
      Dim ColumWidthTableMonthM1 As Integer
      Dim ColumWidthTableMonthM2 As Integer
      Dim ColumWidthTableMonthM3 As Integer
      Dim ColumWidthTableMonthM4 As Integer
      Dim ColumWidthTableMonthM5 As Integer
      Dim ColumWidthTableMonthM6 As Integer
      Dim ColumWidthTableMonthM7 As Integer
      Dim ColumWidthTableMonthM8 As Integer
      Dim ColumWidthTableMonthM9 As Integer
      Dim ColumWidthTableMonthM10 As Integer
      Dim ColumWidthTableMonthM11 As Integer
      Dim ColumWidthTableMonthM12 As Integer
      Dim ColumWidthTableMonthYearSum As Integer
      Dim ColumWidthTableMonthBudget As Integer
   End Structure

   ''' <summary>
   ''' The From fields describe one record, with amounts held as Decimal and dates as Date. A Date
   ''' field that is never assigned reads as midnight on 1 January of year 1, not as Nothing.
   ''' </summary>
   Public Structure TypeC_FormMain_ToolStripMenuItemInputDelete_Click
      Dim Status As Integer
      Dim FromId As Integer
      Dim FromDate As Date
      Dim FromItem1 As Integer
      Dim FromItem2 As Integer
      Dim FromAmount As Decimal
      Dim FromAccount As Integer
      ''' <summary>
      ''' This Boolean defaults to False.
      ''' </summary>
      Dim From_Credit As Boolean
      'クレジット入力時
      Dim From_FromId As Integer
      Dim From_FromDate As Date
      Dim From_FromItem1 As Integer
      Dim From_FromItem2 As Integer
      Dim From_FromAmount As Decimal
      Dim From_FromAccount As Integer
      Dim From_ToId As Integer
      Dim From_ToDate As Date
      Dim From_ToItem1 As Integer
      Dim From_ToItem2 As Integer
      Dim From_ToAmount As Decimal
      Dim From_ToAccount As Integer
   End Structure

   ''' <summary>
   ''' Two records of six fields each share one Status: From_From (Id, Date, Item1, Item2, Amount,
   ''' Account) and From_To with the same shape.
   ''' </summary>
   Public Structure TypeC_FormMain_ToolStripMenuItemInputMoveDelete_Click
      Dim Status As Integer
      Dim From_FromId As Integer
      Dim From_FromDate As Date
      Dim From_FromItem1 As Integer
      Dim From_FromItem2 As Integer
      Dim From_FromAmount As Decimal
      Dim From_FromAccount As Integer
      Dim From_ToId As Integer
      Dim From_ToDate As Date
      Dim From_ToItem1 As Integer
      Dim From_ToItem2 As Integer
      Dim From_ToAmount As Decimal
      Dim From_ToAccount As Integer
   End Structure

   ''' <summary>
   ''' Rate is a Decimal, so it keeps exact base-ten digits where a Double would round. It is 0 if
   ''' the producer never assigns it.
   ''' </summary>
   Public Structure TypeC_FormMain_TableCalculate
      Dim Status As Integer
      Dim Rate As Decimal
   End Structure

   ''' <summary>
   ''' Id and ItemName are parallel lists, so ItemName(i) belongs to Id(i).
   ''' TypeC_FormMstGoodsDetails_AssistItem2 and TypeC_FormMstGoods_AssistItem2 have the same shape.
   ''' They are still distinct structure types, so one cannot be assigned to another.
   ''' </summary>
   Public Structure TypeC_FormMain_AssistItem2
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim ItemName As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Holds one Decimal result alongside Status.
   ''' </summary>
   Public Structure TypeC_FormMain_GoodsAmount
      Dim Status As Integer
      Dim Amount As Decimal
   End Structure

   ''' <summary>
   ''' Id and GoodsName are parallel lists indexed the same way.
   ''' </summary>
   Public Structure TypeC_FormMain_AssistGoods
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim GoodsName As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' The Table lists hold one entry per table row, so all of them must have the same Count. For
   ''' example, with three rows, the fifth amount column of the second row is TableAmountM5(1),
   ''' because ArrayList indexes start at 0. The Decimal fields below them are single totals per
   ''' column, not lists.
   ''' </summary>
   Public Structure TypeC_FormMainTableMonthList
      Dim Status As Integer
      Dim TableDate As System.Collections.ArrayList
      Dim TableDataKbn As System.Collections.ArrayList
      Dim TableBalanceKbn As System.Collections.ArrayList
      Dim TableItem1Id As System.Collections.ArrayList
      Dim TableItem2Id As System.Collections.ArrayList
      Dim TableItem1Name As System.Collections.ArrayList
      Dim TableItem2Name As System.Collections.ArrayList
      Dim TableAccountId As System.Collections.ArrayList
      Dim TableExpand As System.Collections.ArrayList
      Dim TableAmountM1 As System.Collections.ArrayList
      Dim TableAmountM2 As System.Collections.ArrayList
      Dim TableAmountM3 As System.Collections.ArrayList
      Dim TableAmountM4 As System.Collections.ArrayList
      Dim TableAmountM5 As System.Collections.ArrayList
      Dim TableAmountM6 As System.Collections.ArrayList
      Dim TableAmountM7 As System.Collections.ArrayList
      Dim TableAmountM8 As System.Collections.ArrayList
      Dim TableAmountM9 As System.Collections.ArrayList
      Dim TableAmountM10 As System.Collections.ArrayList
      Dim TableAmountM11 As System.Collections.ArrayList
      Dim TableAmountM12 As System.Collections.ArrayList
      Dim TableMonthAmount As System.Collections.ArrayList
      Dim TableBudgetZan As System.Collections.ArrayList
      ''' <summary>
      ''' Each of these groups has one Decimal per numbered column plus, for the Sum and Pro groups,
      ''' extra totals. All of them start at 0, so a total that is never accumulated reads as zero,
      ''' not as missing.
      ''' </summary>
      Dim SumSyunyuM1 As Decimal
      Dim SumSyunyuM2 As Decimal
      Dim SumSyunyuM3 As Decimal
      Dim SumSyunyuM4 As Decimal
      Dim SumSyunyuM5 As Decimal
      Dim SumSyunyuM6 As Decimal
      Dim SumSyunyuM7 As Decimal
      Dim SumSyunyuM8 As Decimal
      Dim SumSyunyuM9 As Decimal
      Dim SumSyunyuM10 As Decimal
      Dim SumSyunyuM11 As Decimal
      Dim SumSyunyuM12 As Decimal
      Dim SumMonthSyunyu As Decimal
      Dim SumMonthSyunyuBudget As Decimal
      Dim SumSisyutuM1 As Decimal
      Dim SumSisyutuM2 As Decimal
      Dim SumSisyutuM3 As Decimal
      Dim SumSisyutuM4 As Decimal
      Dim SumSisyutuM5 As Decimal
      Dim SumSisyutuM6 As Decimal
      Dim SumSisyutuM7 As Decimal
      Dim SumSisyutuM8 As Decimal
      Dim SumSisyutuM9 As Decimal
      Dim SumSisyutuM10 As Decimal
      Dim SumSisyutuM11 As Decimal
      Dim SumSisyutuM12 As Decimal
      Dim SumMonthSisyutu As Decimal
      Dim SumMonthSisyutuBudget As Decimal
      Dim ZanAmountM1 As Decimal
      Dim ZanAmountM2 As Decimal
      Dim ZanAmountM3 As Decimal
      Dim ZanAmountM4 As Decimal
      Dim ZanAmountM5 As Decimal
      Dim ZanAmountM6 As Decimal
      Dim ZanAmountM7 As Decimal
      Dim ZanAmountM8 As Decimal
      Dim ZanAmountM9 As Decimal
      Dim ZanAmountM10 As Decimal
      Dim ZanAmountM11 As Decimal
      Dim ZanAmountM12 As Decimal
      ''' <summary>
      ''' Zan2 is a second, independent set of twelve per-column values beside Zan.
      ''' </summary>
      Dim Zan2AmountM1 As Decimal
      Dim Zan2AmountM2 As Decimal
      Dim Zan2AmountM3 As Decimal
      Dim Zan2AmountM4 As Decimal
      Dim Zan2AmountM5 As Decimal
      Dim Zan2AmountM6 As Decimal
      Dim Zan2AmountM7 As Decimal
      Dim Zan2AmountM8 As Decimal
      Dim Zan2AmountM9 As Decimal
      Dim Zan2AmountM10 As Decimal
      Dim Zan2AmountM11 As Decimal
      Dim Zan2AmountM12 As Decimal
      Dim ProAmountM1 As Decimal
      Dim ProAmountM2 As Decimal
      Dim ProAmountM3 As Decimal
      Dim ProAmountM4 As Decimal
      Dim ProAmountM5 As Decimal
      Dim ProAmountM6 As Decimal
      Dim ProAmountM7 As Decimal
      Dim ProAmountM8 As Decimal
      Dim ProAmountM9 As Decimal
      Dim ProAmountM10 As Decimal
      Dim ProAmountM11 As Decimal
      Dim ProAmountM12 As Decimal
      Dim ProAmountTotal As Decimal
      Dim ProBudgetTotal As Decimal
   End Structure

   ''' <summary>
   ''' This is the seven-column counterpart of TypeC_FormMainTableMonthList. The same rule applies:
   ''' every Table list has one entry per row, including the three trailing lists TableWeekAmount,
   ''' TableMonthAmount and TableBudgetZan.
   ''' </summary>
   Public Structure TypeC_FormMainTableWeekList
      Dim Status As Integer
      Dim TableDate As System.Collections.ArrayList
      Dim TableDataKbn As System.Collections.ArrayList
      Dim TableBalanceKbn As System.Collections.ArrayList
      Dim TableItem1Id As System.Collections.ArrayList
      Dim TableItem2Id As System.Collections.ArrayList
      Dim TableItem1Name As System.Collections.ArrayList
      Dim TableItem2Name As System.Collections.ArrayList
      Dim TableAccountId As System.Collections.ArrayList
      Dim TableExpand As System.Collections.ArrayList
      Dim TableAmountD1 As System.Collections.ArrayList
      Dim TableAmountD2 As System.Collections.ArrayList
      Dim TableAmountD3 As System.Collections.ArrayList
      Dim TableAmountD4 As System.Collections.ArrayList
      Dim TableAmountD5 As System.Collections.ArrayList
      Dim TableAmountD6 As System.Collections.ArrayList
      Dim TableAmountD7 As System.Collections.ArrayList
      Dim TableWeekAmount As System.Collections.ArrayList
      Dim TableMonthAmount As System.Collections.ArrayList
      Dim TableBudgetZan As System.Collections.ArrayList
      Dim SumSyunyuD1 As Decimal
      Dim SumSyunyuD2 As Decimal
      Dim SumSyunyuD3 As Decimal
      Dim SumSyunyuD4 As Decimal
      Dim SumSyunyuD5 As Decimal
      Dim SumSyunyuD6 As Decimal
      Dim SumSyunyuD7 As Decimal
      Dim SumWeekSyunyu As Decimal
      Dim SumMonthSyunyu As Decimal
      ''' <summary>
      ''' The week version keeps a budget total for each side (SumBudgetSyunyuZan and
      ''' SumBudgetSisyutuZan). The month version instead has SumMonthSyunyuBudget and
      ''' SumMonthSisyutuBudget.
      ''' </summary>
      Dim SumBudgetSyunyuZan As Decimal
      Dim SumSisyutuD1 As Decimal
      Dim SumSisyutuD2 As Decimal
      Dim SumSisyutuD3 As Decimal
      Dim SumSisyutuD4 As Decimal
      Dim SumSisyutuD5 As Decimal
      Dim SumSisyutuD6 As Decimal
      Dim SumSisyutuD7 As Decimal
      Dim SumWeekSisyutu As Decimal
      Dim SumMonthSisyutu As Decimal
      Dim SumBudgetSisyutuZan As Decimal
      Dim ZanAmountD1 As Decimal
      Dim ZanAmountD2 As Decimal
      Dim ZanAmountD3 As Decimal
      Dim ZanAmountD4 As Decimal
      Dim ZanAmountD5 As Decimal
      Dim ZanAmountD6 As Decimal
      Dim ZanAmountD7 As Decimal
      Dim Zan2AmountD1 As Decimal
      Dim Zan2AmountD2 As Decimal
      Dim Zan2AmountD3 As Decimal
      Dim Zan2AmountD4 As Decimal
      Dim Zan2AmountD5 As Decimal
      Dim Zan2AmountD6 As Decimal
      Dim Zan2AmountD7 As Decimal
      Dim ProAmountD1 As Decimal
      Dim ProAmountD2 As Decimal
      Dim ProAmountD3 As Decimal
      Dim ProAmountD4 As Decimal
      Dim ProAmountD5 As Decimal
      Dim ProAmountD6 As Decimal
      Dim ProAmountD7 As Decimal
      ''' <summary>
      ''' The three Pro totals follow the seven day values, in the same order as the WeekSum,
      ''' MonthSum and Budget columns in the position structures.
      ''' </summary>
      Dim ProAmountSumWeek As Decimal
      Dim ProAmountSumMonth As Decimal
      Dim ProAmountSumBudgetZan As Decimal
   End Structure

#End Region

#Region " プログラム情報 (FormMstItem) "

   ''' <summary>
   ''' Two independent row sets share one Status. The four Syunyu lists align with each other, and
   ''' the four Sisyutu lists align with each other, but the two sets may differ in length.
   ''' </summary>
   Public Structure TypeC_FormMstItem_ListBoxItem1Refresh
      Dim Status As Integer
      Dim SyunyuId As System.Collections.ArrayList
      Dim SyunyuItemName As System.Collections.ArrayList
      Dim SyunyuShowOrder As System.Collections.ArrayList
      Dim SyunyuComment As System.Collections.ArrayList
      Dim SisyutuId As System.Collections.ArrayList
      Dim SisyutuItemName As System.Collections.ArrayList
      Dim SisyutuShowOrder As System.Collections.ArrayList
      Dim SisyutuComment As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Item3Id, ItemName and ShowOrder are parallel lists, one entry per row.
   ''' </summary>
   Public Structure TypeC_FormMstItem_ListBoxItem2Refresh
      Dim Status As Integer
      Dim Item3Id As System.Collections.ArrayList
      Dim ItemName As System.Collections.ArrayList
      Dim ShowOrder As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Carries a single DefaultItem1 Integer with its Status.
   ''' </summary>
   Public Structure TypeC_FormMstItem_OK
      Dim Status As Integer
      Dim DefaultItem1 As Integer
   End Structure

   ''' <summary>
   ''' A pair of ids with no Status. TypeC_FormMstItem2_Sort, TypeC_FormMstGoods_Sort and
   ''' TypeC_FormMstShop_Sort have the same two fields. TypeC_FormMstAccount_Sort has the same shape
   ''' under the names AccountFromId and AccountToId.
   ''' </summary>
   Public Structure TypeC_FormMstItem1_Sort
      Dim FromId As Integer
      Dim ToId As Integer
   End Structure

   Public Structure TypeC_FormMstItem2_Sort
      Dim FromId As Integer
      Dim ToId As Integer
   End Structure


#End Region

#Region " プログラム情報 (FormMstItem1Details) "

   ''' <summary>
   ''' Holds a single record rather than lists. TypeC_FormMstItem1Details_OK has the same five Item
   ''' fields without Status, so they can be copied across by name.
   ''' </summary>
   Public Structure TypeC_FormMstItem1Details_Load
      Dim Status As Integer
      Dim ItemId As Integer
      Dim ItemName As String
      Dim ItemBalanceKbn As Integer
      Dim ItemComment As String
      Dim ItemChartFlag As Boolean
   End Structure

   Public Structure TypeC_FormMstItem1Details_OK
      Dim ItemId As Integer
      Dim ItemName As String
      Dim ItemBalanceKbn As Integer
      Dim ItemComment As String
      Dim ItemChartFlag As Boolean
   End Structure

#End Region

#Region " プログラム情報 (FormMstItem2Details) "

   ''' <summary>
   ''' The AssistItem1 lists pair ids with names by index. The record fields use an Item2 prefix
   ''' here, while TypeC_FormMstItem2Details_OK uses Item3Id and ItemName, so copying between the
   ''' two has to map the names by hand.
   ''' </summary>
   Public Structure TypeC_FormMstItem2Details_Load
      Dim Status As Integer
      Dim AssistItem1IdList As System.Collections.ArrayList
      Dim AssistItem1NameList As System.Collections.ArrayList
      Dim Item2Id As Integer
      Dim Item2Name As String
      Dim Item2Comment As String
      Dim Item2ChartFlag As Boolean
   End Structure

   ''' <summary>
   ''' Has no Status. It carries both Item3Id and Item1Id alongside the plain ItemName, ItemComment
   ''' and ItemChartFlag.
   ''' </summary>
   Public Structure TypeC_FormMstItem2Details_OK
      Dim Item3Id As Integer
      Dim Item1Id As Integer
      Dim ItemName As String
      Dim ItemComment As String
      Dim ItemChartFlag As Boolean
   End Structure

#End Region

#Region " プログラム情報 (FormOption) "

   ''' <summary>
   ''' Each Assist setting comes as a KeyList and DataList pair that align by index: account, first
   ''' month of year, first day of month, first day of week, and the two move flags. The single
   ''' values after them are Integers, including SelectDefaultItem.
   ''' </summary>
   Public Structure TypeC_FormOption_Load
      Dim Status As Integer
      Dim AssistAccountKeyList As System.Collections.ArrayList
      Dim AssistAccountDataList As System.Collections.ArrayList
      Dim AssistFirstMonthOfYearKeyList As System.Collections.ArrayList
      Dim AssistFirstMonthOfYearDataList As System.Collections.ArrayList
      Dim AssistFirstDayOfMonthKeyList As System.Collections.ArrayList
      Dim AssistFirstDayOfMonthDataList As System.Collections.ArrayList
      Dim AssistFirstDayOfWeekKeyList As System.Collections.ArrayList
      Dim AssistFirstDayOfWeekDataList As System.Collections.ArrayList
      Dim AssistMoveShowFlagKeyList As System.Collections.ArrayList
      Dim AssistMoveShowFlagDataList As System.Collections.ArrayList
      Dim AssistMoveSumShowFlagKeyList As System.Collections.ArrayList
      Dim AssistMoveSumShowFlagDataList As System.Collections.ArrayList
      Dim DefaultAccountId As Integer
      Dim SelectDefaultItem As Integer
      Dim SelectItem2Action As Integer
      Dim FirstMonthOfYear As Integer
      Dim FirstDayOfMonth As Integer
      Dim FirstDayOfWeek As Integer
      Dim MoveShowFlag As Integer
      Dim MoveSumShowFlag As Integer
      Dim ColorZan As Integer
      Dim ColorSyunyuSum As Integer
      Dim ColorSyunyu As Integer
      Dim ColorSyunyuDetails As Integer
      Dim ColorSyunyuMove As Integer
      Dim ColorSyunyuMoveDetails As Integer
      Dim ColorSisyutuSum As Integer
      Dim ColorSisyutu As Integer
      Dim ColorSisyutuDetails As Integer
      Dim ColorSisyutuMove As Integer
      Dim ColorSisyutuMoveDetails As Integer
      Dim ColorProfit As Integer
      Dim ColorSelectColum As Integer
      Dim ColorCreditInput As Integer
      ''' <summary>
      ''' Four parallel holiday lists: HolidayId, HolidayName, HolidayMonth and HolidayDay, one
      ''' holiday per index.
      ''' </summary>
      Dim HolidayId As System.Collections.ArrayList
      Dim HolidayName As System.Collections.ArrayList
      Dim HolidayMonth As System.Collections.ArrayList
      Dim HolidayDay As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Has no Status and no Assist lists. The holiday lists are named Holiday_Id, Holiday_Name,
   ''' Holiday_Month and Holiday_Day, with underscores unlike TypeC_FormOption_Load, so
   ''' member-by-member copying must map those four by hand.
   ''' </summary>
   Public Structure TypeC_FormOption_OK
      Dim DefaultAccountId As Integer
      Dim SelectDefaultItem As Integer
      Dim SelectItem2Action As Integer
      Dim FirstMonthOfYear As Integer
      Dim FirstDayOfMonth As Integer
      Dim FirstDayOfWeek As Integer
      Dim MoveShowFlag As Integer
      Dim MoveSumShowFlag As Integer
      Dim ColorZan As Integer
      Dim ColorSyunyuSum As Integer
      Dim ColorSyunyu As Integer
      Dim ColorSyunyuDetails As Integer
      Dim ColorSyunyuMove As Integer
      Dim ColorSyunyuMoveDetails As Integer
      Dim ColorSisyutuSum As Integer
      Dim ColorSisyutu As Integer
      Dim ColorSisyutuDetails As Integer
      Dim ColorSisyutuMove As Integer
      Dim ColorSisyutuMoveDetails As Integer
      Dim ColorProfit As Integer
      Dim ColorSelectColum As Integer
      Dim ColorCreditInput As Integer
      Dim Holiday_Id As System.Collections.ArrayList
      Dim Holiday_Name As System.Collections.ArrayList
      Dim Holiday_Month As System.Collections.ArrayList
      Dim Holiday_Day As System.Collections.ArrayList
   End Structure

#End Region

#Region " プログラム情報 (FormSearch) "

   ''' <summary>
   ''' Fifteen parallel lists describe the result rows, so every list must reach the same Count.
   ''' InputAmountIn and InputAmountOut are separate columns rather than one signed amount.
   ''' </summary>
   Public Structure TypeC_FormSearch_InputSearch
      Dim Status As Integer
      Dim InputId As System.Collections.ArrayList
      Dim InputBalanceKbn As System.Collections.ArrayList
      Dim InputDate As System.Collections.ArrayList
      Dim InputItem1Name As System.Collections.ArrayList
      Dim InputItem2Name As System.Collections.ArrayList
      Dim InputGoodsName As System.Collections.ArrayList
      Dim InputShopName As System.Collections.ArrayList
      Dim InputAmountIn As System.Collections.ArrayList
      Dim InputAmountOut As System.Collections.ArrayList
      Dim InputAccountName As System.Collections.ArrayList
      Dim InputComment As System.Collections.ArrayList
      Dim InputDebitDate As System.Collections.ArrayList
      Dim InputAmountJPY As System.Collections.ArrayList
      Dim InputCurrencyId As System.Collections.ArrayList
      Dim InputAccountKbn As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Eleven parallel lists describe each result row. Account name, amount, currency id and account
   ''' kind each appear twice, once with a From suffix and once with To.
   ''' </summary>
   Public Structure TypeC_FormSearch_MoveSearch
      Dim Status As Integer
      Dim MoveId As System.Collections.ArrayList
      Dim MoveDate As System.Collections.ArrayList
      Dim MoveAccountNameFrom As System.Collections.ArrayList
      Dim MoveAccountNameTo As System.Collections.ArrayList
      Dim MoveAmountFrom As System.Collections.ArrayList
      Dim MoveAmountTo As System.Collections.ArrayList
      Dim MoveComment As System.Collections.ArrayList
      Dim MoveCurrencyIdFrom As System.Collections.ArrayList
      Dim MoveCurrencyIdTo As System.Collections.ArrayList
      Dim MoveAccountKbnFrom As System.Collections.ArrayList
      Dim MoveAccountKbnTo As System.Collections.ArrayList
   End Structure

#End Region

#Region " プログラム情報 (FormMstGoodsDetails) "

   ''' <summary>
   ''' Id and ItemName align by index. It has the same shape as TypeC_FormMain_AssistItem2 but is a
   ''' separate type.
   ''' </summary>
   Public Structure TypeC_FormMstGoodsDetails_AssistItem2
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim ItemName As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' The Item1Id and Item1Name lists align by index. The blank line separates them from the
   ''' single-record goods fields, whose Decimals default to 0 and Strings to Nothing.
   ''' </summary>
   Public Structure TypeC_FormMstGoodsDetails_Load
      Dim Status As Integer
      Dim Item1Id As System.Collections.ArrayList
      Dim Item1Name As System.Collections.ArrayList

      Dim Name As String
      Dim HighAmount As Decimal
      Dim BottomAmount As Decimal
      Dim Amount As Decimal
      Dim Comment As String
   End Structure

   ''' <summary>
   ''' Has no Status. It adds GoodsId, Item1Id and Item2Id as single Integers to the same Name,
   ''' amount and Comment fields that the Load structure carries.
   ''' </summary>
   Public Structure TypeC_FormMstGoodsDetails_OK
      Dim GoodsId As Integer
      Dim Item1Id As Integer
      Dim Item2Id As Integer
      Dim Name As String
      Dim HighAmount As Decimal
      Dim BottomAmount As Decimal
      Dim Amount As Decimal
      Dim Comment As String
   End Structure

#End Region

#End Region

#Region " マスター情報 (MstGoods) "

   ''' <summary>
   ''' Item1Id and Item1Name are parallel lists, one entry per index.
   ''' </summary>
   Public Structure TypeC_FormMstGoods_Load
      Dim Status As Integer
      Dim Item1Id As System.Collections.ArrayList
      Dim Item1Name As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Seven parallel lists, one entry per goods row. HighAmount, BottomAmount and Amount are
   ''' ArrayLists, so their elements are stored as Object and must be converted back to Decimal when
   ''' read.
   ''' </summary>
   Public Structure TypeC_FormMstGoods_ListViewMainRefresh
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim Name As System.Collections.ArrayList
      Dim HighAmount As System.Collections.ArrayList
      Dim BottomAmount As System.Collections.ArrayList
      Dim Amount As System.Collections.ArrayList
      Dim Comment As System.Collections.ArrayList
      Dim ShowOrder As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' The same Id and ItemName shape as the other AssistItem2 structures.
   ''' </summary>
   Public Structure TypeC_FormMstGoods_AssistItem2
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim ItemName As System.Collections.ArrayList
   End Structure

   Public Structure TypeC_FormMstGoods_Sort
      Dim FromId As Integer
      Dim ToId As Integer
   End Structure

#End Region

#Region " マスター情報 (MstShop) "

   ''' <summary>
   ''' A single record with Status, Name and Comment.
   ''' </summary>
   Public Structure TypeC_FormMstShopDetails_Load
      Dim Status As Integer
      Dim Name As String
      Dim Comment As String
   End Structure

   ''' <summary>
   ''' Has no Status. ShopId is added to the Name and Comment carried by the Load structure.
   ''' </summary>
   Public Structure TypeC_FormMstShopDetails_OK
      Dim ShopId As Integer
      Dim Name As String
      Dim Comment As String
   End Structure

   ''' <summary>
   ''' Four parallel lists, one entry per shop row.
   ''' </summary>
   Public Structure TypeC_FormMstShop_ListViewMainRefresh
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim Name As System.Collections.ArrayList
      Dim Comment As System.Collections.ArrayList
      Dim ShowOrder As System.Collections.ArrayList
   End Structure

   Public Structure TypeC_FormMstShop_Sort
      Dim FromId As Integer
      Dim ToId As Integer
   End Structure

#End Region

#Region " マスター情報 (MstAccount) "

   ''' <summary>
   ''' Nine parallel lists, one entry per account row. AccountKbn and CurrencyId each sit beside a
   ''' matching name list at the same index.
   ''' </summary>
   Public Structure TypeC_FormMstAccount_ListViewMainRefresh
      Dim Status As Integer
      Dim Id As System.Collections.ArrayList
      Dim AccountName As System.Collections.ArrayList
      Dim AccountKbn As System.Collections.ArrayList
      Dim AccountKbnName As System.Collections.ArrayList
      Dim CurrencyId As System.Collections.ArrayList
      Dim CurrencyName As System.Collections.ArrayList
      Dim Amount As System.Collections.ArrayList
      Dim ShowOrder As System.Collections.ArrayList
      Dim Comment As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Uses AccountFromId and AccountToId where the other Sort structures use FromId and ToId.
   ''' </summary>
   Public Structure TypeC_FormMstAccount_Sort
      Dim AccountFromId As Integer
      Dim AccountToId As Integer
   End Structure

#End Region

#Region " マスター情報 (MstAccountDetails) "

   ''' <summary>
   ''' The Assist lists come in Key and Name pairs that must stay the same length. The single-record
   ''' fields below them describe one account.
   ''' Each Assist pair holds dropdown keys and names that match by index, for example
   ''' AssistDebitAccountId(i) and AssistDebitAccountName(i).
   ''' </summary>
   Public Structure TypeC_FormMstAccountDetails_Load
      Dim Status As Integer

      Dim AssistAccountKbn As System.Collections.ArrayList
      Dim AssistAccountKbnName As System.Collections.ArrayList
      Dim AssistCloseDay As System.Collections.ArrayList
      Dim AssistCloseDayName As System.Collections.ArrayList
      Dim AssistDebitAccountId As System.Collections.ArrayList
      Dim AssistDebitAccountName As System.Collections.ArrayList
      Dim AssistDebitCurrencyId As System.Collections.ArrayList
      Dim AssistDebitMonthKey As System.Collections.ArrayList
      Dim AssistDebitMonthName As System.Collections.ArrayList
      Dim AssistDebitDay As System.Collections.ArrayList
      Dim AssistDebitDayName As System.Collections.ArrayList
      Dim AssistDebitHolidayKey As System.Collections.ArrayList
      Dim AssistDebitHolidayName As System.Collections.ArrayList
      Dim AssistCurrencyKey As System.Collections.ArrayList
      Dim AssistCurrencyName As System.Collections.ArrayList

      ''' <summary>
      ''' The account record names its amount AccountAmount and its flag AutoKbn.
      ''' TypeC_FormMstAccountDetails_OK calls these Amount and AutoInput, so copying between the
      ''' two must map these two fields by hand.
      ''' </summary>
      Dim AccountId As Integer
      Dim AssetsId As Integer
      Dim AccountName As String
      Dim AccountKbn As Integer
      Dim CurrencyId As Integer
      Dim AccountAmount As Decimal
      Dim Comment As String
      Dim ChartFlag As Boolean
      Dim AutoKbn As Boolean
      Dim CloseDay As Integer
      Dim DebitAccountId As Integer
      Dim DebitMonth As Integer
      Dim DebitDay As Integer
      Dim DebitHoliday As Integer
   End Structure

   ''' <summary>
   ''' Has no Status. Apart from the Amount and AutoInput names, the fields match the single-record
   ''' part of TypeC_FormMstAccountDetails_Load.
   ''' </summary>
   Public Structure TypeC_FormMstAccountDetails_OK
      Dim AccountId As Integer
      Dim AssetsId As Integer
      Dim AccountName As String
      Dim AccountKbn As Integer
      Dim CurrencyId As Integer
      Dim Amount As Decimal
      Dim Comment As String
      Dim ChartFlag As Boolean
      Dim AutoInput As Boolean
      Dim CloseDay As Integer
      Dim DebitAccountId As Integer
      Dim DebitMonth As Integer
      Dim DebitDay As Integer
      Dim DebitHoliday As Integer
   End Structure

#End Region

#Region " マスター情報 (Rate) "

   ''' <summary>
   ''' AssistCurrencyKey and AssistCurrencyName align by index. FirstRate is a third list beside
   ''' them.
   ''' </summary>
   Public Structure TypeC_FormRate_Load
      Dim Status As Integer
      Dim AssistCurrencyKey As System.Collections.ArrayList
      Dim AssistCurrencyName As System.Collections.ArrayList
      Dim FirstRate As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' InputID, InputDate and InputRate are parallel lists, one entry per row.
   ''' </summary>
   Public Structure TypeC_FormRate_InputDataSet
      Dim Status As Integer
      Dim InputID As System.Collections.ArrayList
      Dim InputDate As System.Collections.ArrayList
      Dim InputRate As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Has no Status. KeyDate and InputDate are separate Date fields, so a caller can carry two
   ''' different dates. Each reads as 1 January of year 1 if never set.
   ''' </summary>
   Public Structure TypeC_FormRate_Input
      Dim NewAddFlag As Boolean
      Dim KeyCurrencyId As Integer
      Dim KeyDate As Date
      Dim InputDate As Date
      Dim InputRate As Decimal
   End Structure

#End Region

#Region " レポート情報 (Schedule) "


   '処理結果ステータス
   Public Enum EnumStatusType
      ''' <summary>
      ''' The Status fields are declared Integer, not EnumStatusType, so comparing them with Success
      ''' needs a conversion such as CInt under Option Strict. Because an Integer starts at 0, a
      ''' structure whose Status is never assigned already equals Success.
      ''' </summary>
      Success = 0                                               '正常
   End Enum
   ''' <summary>
   ''' TableId and TableComment are parallel lists, one entry per row.
   ''' </summary>
   Public Structure TypeC_FormSchedule_CalendarRefresh
      Dim Status As Integer
      Dim TableId As System.Collections.ArrayList
      Dim TableComment As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' It has the same window fields as TypeC_FormMain_FormPosition_Load up to SplitterDistance,
   ''' without any column widths.
   ''' </summary>
   Public Structure TypeC_FormSchedule_FormPosition_Load
      Dim Status As Integer
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
      Dim SplitterDistance As Integer
   End Structure

   ''' <summary>
   ''' Mirrors TypeC_FormSchedule_FormPosition_Load field for field, plus FormName, so the two must
   ''' change together.
   ''' </summary>
   Public Structure TypeC_FormSchedule_FormPosition_Save
      Dim Status As Integer
      Dim FormName As String
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
      Dim SplitterDistance As Integer
   End Structure

#End Region

#Region " レポート情報 (Report) "

   ''' <summary>
   ''' AccountId, AccountName and AccountAmount are parallel lists, one entry per account row.
   ''' </summary>
   Public Structure TypeC_FormReport_ReportRefresh
      Dim Status As Integer
      Dim AccountId As System.Collections.ArrayList
      Dim AccountName As System.Collections.ArrayList
      Dim AccountAmount As System.Collections.ArrayList
   End Structure

   ''' <summary>
   ''' Holds only window state and bounds, with no splitter or column widths.
   ''' </summary>
   Public Structure TypeC_FormReport_FormPosition_Load
      Dim Status As Integer
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
   End Structure

   ''' <summary>
   ''' Mirrors TypeC_FormReport_FormPosition_Load plus FormName, so both must gain or lose fields
   ''' together.
   ''' </summary>
   Public Structure TypeC_FormReport_FormPosition_Save
      Dim Status As Integer
      Dim FormName As String
      Dim WindowState As System.Windows.Forms.FormWindowState
      Dim Left As Integer
      Dim Top As Integer
      Dim Width As Integer
      Dim Height As Integer
   End Structure

#End Region

End Module
