' Shared constants, cross-form state and helper routines for a household-ledger style application:
' balance, account and setting codes, grid sizes, per-form structures, and functions for dates,
' currency text, grid coloring and combo box key mapping. Forms pass values to one another through
' the module-level gtypCommonForm* variables, and gtypCommonSetting holds options that the
' coloring and holiday routines read, so it must be filled, including its holiday lists, before
' those routines run. Card debit dates flow from gdatFncDebitDate into gdatFncNextOpen, which asks
' isHolidayCheck and gbooFncHolidayCheckUser whether a day is closed. Currency entry flows from
' gSubCurrencyCheck through gbooFncCurrencyCheck and gdecFncSpaceCDec to the formatting functions.
Imports NormeTor.ModulePublic
Imports NormeTor.ModuleControl
Imports NormeTor.ModuleMessage
Imports System.Windows.Forms

Module ModulePublic

' -------------------------------------------------------------------------------------------------------------------
' 定数宣言(アプリケーション)----------------------------------------------------------------------------------------
' -------------------------------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------------------------
    '   アプリケーション定数
    '-----------------------------------------------------------------------------------------------------------------
    Public Const gC_ApName As String = "Telroro LifePlus"                                     'アプリケーション名
    ''' <summary>
    ''' gstrFncDataBasePath joins this name onto the executable's folder. The two numbered file
    ''' names below are separate constants, and that function does not read them.
    ''' </summary>
    Public Const gC_DataBaseFileName As String = "LifeData.mdb"                                 'データベースファイル名
    Public Const gC_DataBaseFileName_Standard As String = "LifeData_1.mdb"                                 'データベースファイル名
    Public Const gC_DataBaseFileName_Formal As String = "LifeData_2.mdb"                                 'データベースファイル名
    Public Const gC_XML_Folder As String = "NormeTor"                                  'XMLフォルダ名
    Public Const gC_XML_File As String = "lifeplus.xml"                                         'XMLファイル名

    Public Const gC_ApVersion As String = "1.8.0"                                               'アプリケーションバージョン
    ''' <summary>
    ''' An integer schema version, kept apart from the application's version string above.
    ''' </summary>
    Public Const gC_DBVersion As Integer = 7                                                    '現在のデータベース・バージョン

    Public Const gC_DBPassword As String = "DB_PASSWORD_PLACEHOLDER"                            'データベースパスワード

    Public Const gC_DefaultAssetsName As String = "現金"                                        'データベースデフォルト名称:資産口座
    Public Const gC_DefaultItem2Name As String = "(その他)"                                     'データベースデフォルト名称:内訳項目

    Public Const gC_HelpOnline As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_01.htm"                                         'オンラインヘルプURL
    Public Const gC_HelpMain As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_01.htm#C01"                                      '主画面
    Public Const gC_HelpBudget As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_03.htm"                                        '月予算入力
    Public Const gC_HelpMstAccount As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C01"                                '資産口座マスタ"
    Public Const gC_HelpMstAccount2 As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C01"                                '資産口座マスタ2"
    Public Const gC_HelpMstGoods As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C03"                                   '商品マスタ"
    Public Const gC_HelpMstGoodsDetails As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C03"                           '商品マスタ"
    Public Const gC_HelpMstItem As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C02"                                    'カテゴリマスタ"
    Public Const gC_HelpMstItem1Details As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C02"                           'カテゴリマスタ"
    Public Const gC_HelpMstItem2Details As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C02"                           'カテゴリマスタ"
    Public Const gC_HelpMstShop As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C04"                                    '店舗マスタ"
    Public Const gC_HelpMstShopDetails As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_04.htm#C04"                            '店舗マスタ"
    Public Const gC_HelpOption As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_05.htm"                                        'オプション
    Public Const gC_HelpInputAuto As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_07.htm#C01"                                 '自動収支入力
    Public Const gC_HelpReport As String = "www.softhelp.example"                                           'レポート
    Public Const gC_HelpStartup As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_01.htm#C01"                                   'スタートアップ
    Public Const gC_HelpChart As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_08.htm"                                         'チャート
    Public Const gC_HelpSchedule As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_09.htm"                                     'スケジュール
    Public Const gC_HelpRate As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_10.htm"                                          '為替レート
    Public Const gC_HelpDbSelect As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_11.htm"                                     'DB選択
    Public Const gC_HelpSearch As String = "http://www.softhelp.example/software/lifeplus_onlinehelp_12.htm"                                        '検索

    Public Const gC_UrlIconLicenses As String = "http://creativecommons.org/licenses/by/3.0/"

    '-----------------------------------------------------------------------------------------------------------------
    '   列挙キー
    '-----------------------------------------------------------------------------------------------------------------
    '入力方向
    Public Const gC_InputOrientation_Horizontal = 0                         '横向き[入力順]
    Public Const gC_InputOrientation_Vertical = 1                           '縦向き[日付順]

    '内訳モード
    Public Const gC_SelectItem2Action_Goods = 1                             '商品モードで選択して入力
    Public Const gC_SelectItem2Action_Amount = 2                            '金額から選択して入力

    '収支テーブル集計
    Public Const gC_TableDataKbn_Sum = 1                                    '合計行
    Public Const gC_TableDataKbn_Details = 2                                '明細行

    '残差区分
    Public Const gC_BalanceKbnZenzan As Integer = 5                     '前残
    ''' <summary>
    ''' Income codes lie in the range 10 to 49, with 49 as the income total. Expense codes lie in
    ''' the range 50 to 89, with 89 as the expense total. 95 is profit, and 98 is balance.
    ''' gSubBalanceTableColoring selects row colors by these values.
    ''' </summary>
    Public Const gC_BalanceKbnSyunyu As Integer = 10                    '収入
    Public Const gC_BalanceKbnMoveSyunyu As Integer = 20                '振替収入(収入)
    Public Const gC_BalanceKbnSyunyuSum As Integer = 49                '収入合計
    Public Const gC_BalanceKbnSisyutu As Integer = 50                   '支出
    Public Const gC_BalanceKbnMoveSisyutu As Integer = 60               '振替支出(支出)
    Public Const gC_BalanceKbnSisyutuSum As Integer = 89                '支出合計
    Public Const gC_BalanceKbnProfit As Integer = 95                    '収支
    Public Const gC_BalanceKbnZandaka As Integer = 98               '残高

    '資産区分
    Public Const gC_AssetsKbnGenkin As Integer = 10                     '現金

    '口座区分
    Public Const gC_AccountKbnGenkin As Integer = 10                    '現金
    Public Const gC_AccountKbnBank As Integer = 20                      '銀行口座
    Public Const gC_AccountKbnCredit As Integer = 30                    'カード口座
    Public Const gC_AccountKbnDebt As Integer = 40                      '立替口座

    '自動入力フラグ
    Public Const gC_AutoKbn_On As Integer = 1
    Public Const gC_AutoKbn_Off As Integer = 0

    '-----------------------------------------------------------------------------------------------------------------
    '   数値定数
    '-----------------------------------------------------------------------------------------------------------------
    Public Const gC_MaxNumeric As Double = 9999999999.99#                     '最大数値
    Public Const gC_MinNumeric As Double = -9999999999.99#                   '最小数値

    '-----------------------------------------------------------------------------------------------------------------
    '   幅定数
    '-----------------------------------------------------------------------------------------------------------------
    Public Const gC_WidthDate As Integer = 100                              '幅:日付
    Public Const gC_WidthItem As Integer = 150                              '幅:項目
    Public Const gC_WidthItem_Table As Integer = 100                              '幅:項目　（表形式（収支表）の時）
    Public Const gC_WidthAmount As Integer = 75                             '幅:金額
    Public Const gC_WidthGoods As Integer = 150                      '幅:商品
    Public Const gC_WidthShop As Integer = 150                        '幅:店舗
    Public Const gC_WidthComment As Integer = 250                           '幅:備考
    Public Const gC_WidthAccount As Integer = 150                           '幅:口座

    '-----------------------------------------------------------------------------------------------------------------
    '   高さ定数
    '-----------------------------------------------------------------------------------------------------------------
    Public Const gC_HeightTable As Integer = 18                             '高さ 通常モード
    Public Const gC_HeightTable_Input As Integer = 21                       '高さ 入力モード

    '-----------------------------------------------------------------------------------------------------------------
    '   汎用コード定数
    '-----------------------------------------------------------------------------------------------------------------
    Public Const gC_GeneralCodeAccountKbn As String = "ACCOUNTKBN"                               '汎用コード:口座区分
    Public Const gC_GeneralCodeDay As String = "DAY"                               '汎用コード：日付
    Public Const gC_GeneralCodeDebitMonth As String = "DEBITMONTH"
    Public Const gC_GeneralCodeHolidayKbn As String = "HOLIDAYKBN"                               '汎用コード：休日区分
    Public Const gC_GeneralCodeMonth As String = "MONTH"                               '汎用コード：月
    Public Const gC_GeneralCodeWeek As String = "WEEK"                               '汎用コード：週
    Public Const gC_GeneralCodeOption As String = "OPTION"                               '汎用コード：オプション
    Public Const gC_GeneralCodeVersion As String = "VERSION"                               '汎用コード：バージョン
    Public Const gC_GeneralCodeMoveShowFlag = "MOVESHOWFLAG"                '汎用コード：振替データ表示フラグ
    Public Const gC_GeneralCodeMoveSumShowFlag = "MOVESUMSHOWFLAG"                '汎用コード：振替データ集計フラグ
    Public Const gC_GeneralCodeFormBudget = "FORMBUDGET"                '汎用コード: 月予算入力画面
    Public Const gC_GeneralCodeHoliday = "HOLIDAY"                '汎用コード: 祝日データ
    Public Const gC_GeneralCodeINITIALIZE = "INITIALIZE"                '汎用コード: 初期化
    Public Const gC_GeneralCodeToolBar = "TOOLBAR"                '汎用コード: ツールバー
    Public Const gC_GeneralCodeBalanceKbn = "BALANCEKBN"                '汎用コード: 残差区分
    Public Const gC_GeneralCodeCurrencyId = "CURRENCYID"                '汎用コード: 通貨ID

    ''' <summary>
    ''' The ids fall into groups by hundreds: 101–103 are input defaults, 201–205 are period and
    ''' transfer-display settings, and 301–322 are colors. Each id lines up with a field of
    ''' Type_CommonSetting of the same suffix.
    ''' </summary>
    Public Const gC_GeneralKbnId_DefaultAccountId As Integer = 101                '通常入力デフォルト資産口座
    Public Const gC_GeneralKbnId_SelectDefaultItem As Integer = 102                '内訳デフォルト選択
    Public Const gC_GeneralKbnId_SelectItem2Action As Integer = 103                '内訳選択アクション
    Public Const gC_GeneralKbnId_FirstMonthOfYear As Integer = 201                '年度開始月
    Public Const gC_GeneralKbnId_FirstDayOfMonth As Integer = 202                    '月度開始日
    Public Const gC_GeneralKbnId_FirstDayOfWeek As Integer = 203                    '週初め
    Public Const gC_GeneralKbnId_MoveShowFlag As Integer = 204
    Public Const gC_GeneralKbnId_MoveSumShowFlag As Integer = 205
    Public Const gC_GeneralKbnId_ColorZan As Integer = 301                          '色:残差（残高）
    Public Const gC_GeneralKbnId_ColorSyunyuSum As Integer = 302                          '色:収入 集計
    Public Const gC_GeneralKbnId_ColorSyunyu As Integer = 303                          '色:収入
    Public Const gC_GeneralKbnId_ColorSyunyuDetails As Integer = 304                          '色:収入
    Public Const gC_GeneralKbnId_ColorSyunyuMove As Integer = 305                          '色:収入（振替）
    Public Const gC_GeneralKbnId_ColorSyunyuMoveDetails As Integer = 306                          '色:収入（振替）
    Public Const gC_GeneralKbnId_ColorSisyutuSum As Integer = 307                          '色:支出  集計
    Public Const gC_GeneralKbnId_ColorSisyutu As Integer = 308                          '色:支出
    Public Const gC_GeneralKbnId_ColorSisyutuDetails As Integer = 309                          '色:支出
    Public Const gC_GeneralKbnId_ColorSisyutuMove As Integer = 310                          '色:支出（振替）
    Public Const gC_GeneralKbnId_ColorSisyutuMoveDetails As Integer = 311                          '色:支出（振替）
    Public Const gC_GeneralKbnId_ColorProfit As Integer = 312                          '色:収支
    Public Const gC_GeneralKbnId_ColorSelectColum As Integer = 321              '色:選択項目
    Public Const gC_GeneralKbnId_ColorCreditInput As Integer = 322              '色:カード入力項目

    Public Const gC_GeneralKbnId_ExpandClose As Integer = 0                            '展開しない
    Public Const gC_GeneralKbnId_ExpandOpen As Integer = 1                            '展開する

    ''' <summary>
    ''' gdatAutoNextDate reads these cycle kinds. Kind 1 adds one month, kind 2 searches the flagged
    ''' months, and 0 or any other value returns the base date unchanged.
    ''' </summary>
    Public Const gC_GeneralKbnId_CycleKbnNon As Integer = 0                               '設定なし
    Public Const gC_GeneralKbnId_CycleKbnEeveryMonth As Integer = 1                               '毎月
    Public Const gC_GeneralKbnId_CycleKbnSelectMonth As Integer = 2                               '月選択

    ''' <summary>
    ''' Every Type_CommonForm* structure carries an Integer Status, plus whatever ids or values one
    ''' form hands to another through the gtypCommonForm* module variable of the same name.
    ''' </summary>
    Public Structure Type_CommonFormMain
        Public Status As Integer
    End Structure

    Public Structure Type_CommonFormMstAccount
        Public Status As Integer
    End Structure

    Public Structure Type_CommonFormMstAccountDetails
        Public Status As Integer
        Public Id As Integer

    End Structure

    Public Structure Type_CommonFormMstItem
        Public Status As Integer

    End Structure

    Public Structure Type_CommonFormMstItem1Details
        Public Status As Integer
        Public Id As Integer
        Public BalanceKbn As Integer

    End Structure

    Public Structure Type_CommonFormMstItem2Details
        Public Status As Integer
        Public BalanceKbn As Integer
        Public Item1Id As Integer
        Public Item3Id As Integer
    End Structure

    Public Structure Type_CommonFormMstGoods
        Public Status As Integer

    End Structure

    Public Structure Type_CommonFormMstGoodsDetails
        Public Status As Integer
        Public GoodsId As Integer
        Public Item1Id As Integer
        Public Item2Id As Integer

    End Structure

    Public Structure Type_CommonFormMstShop
        Public Status As Integer

    End Structure

    Public Structure Type_CommonFormMstShopDetails
        Public Status As Integer
        Public ShopId As Integer

    End Structure

    Public Structure Type_CommonFormOption
        Public Status As Integer

    End Structure

    Public Structure Type_CommonFormCalendar
        Public Status As Integer
        Public SelectDate As Date
    End Structure

    Public Structure Type_CommonFormBudget
        Public Status As Integer
    End Structure

    Public Structure Type_CommonFormReport
        Public Status As Integer
    End Structure

    Public Structure Type_CommonFormHoliday
        Public Status As Integer
        Public Id As Integer
        Public Name As String
        Public HolidayMonth As Integer
        Public HolidayDay As Integer
        ''' <summary>
        ''' These ArrayList fields start as Nothing in a new structure value, so they must be
        ''' assigned before any code adds to or reads from them.
        ''' </summary>
        Public SelectedHolidayMonth As ArrayList
        Public SelectedHolidayDay As ArrayList
        Public SelectIndex As Integer               'メイン画面で選択されているカレンダー位置
    End Structure

    Public Structure Type_CommonFormStartup
        Public Status As Integer
        Public InitializeFlag As Boolean

    End Structure

    Public Structure Type_CommonFormInputAuto
        Public Status As Integer

    End Structure

    Public Structure Type_CommonFormInputAutoDetails
        Public Status As Integer
        Public Id As Integer

    End Structure

    Public Structure Type_CommonFormInputAutoDetailsMove
        Public Status As Integer
        Public Id As Integer

    End Structure

    Public Structure Type_CommonFormChart
        Public Status As Integer
        Public Chart As Integer
        ''' <summary>
        ''' This is the chart library's view type, kept beside the plain Integer Chart selector.
        ''' </summary>
        Public Chart2 As DevExpress.XtraCharts.ViewType
        Public Account As Integer
        Public Balance As Integer
        Public Item1 As Integer
        Public Period As Integer
        Public Palette As String
        Public OptionAccount As Integer
        Public Legend As Boolean
    End Structure

    ''' <summary>
    ''' This structure carries a from and a to account with their Decimal amounts, plus a screen
    ''' position (Top, Left). FocusAmountTo records which amount box is meant to take focus.
    ''' </summary>
    Public Structure Type_CommonFormForeingCurrency
        Public Status As Integer
        Public AccountFrom As Integer
        Public AccountTo As Integer
        Public AmountFrom As Decimal
        Public AmountTo As Decimal
        Public Top As Integer                       '位置・上
        Public Left As Integer                      '位置・左
        Public FocusAmountTo As Boolean
    End Structure

    Public Structure Type_CommonFormRate
        Public Status As Integer
    End Structure

    ''' <summary>
    ''' This structure holds the option values read by the shared routines. The coloring subs use
    ''' its Color fields. HolidayMonth, HolidayDay and HolidayName are parallel lists, where index i
    ''' of each describes one user-defined holiday; gbooFncHolidayCheckUser and gstrFncHolidayName
    ''' assume the three lists have equal length.
    ''' </summary>
    Public Structure Type_CommonSetting
        Public FirstDayOfWeek As Microsoft.VisualBasic.FirstDayOfWeek     '初週
        Public FirstMonthOfYear As Integer                          '実度開始月
        Public FirstDayOfMonth As Integer                           '月度開始日
        Public DefaultAccount As Integer                            '通常入力デフォルト資産口座
        Public SelectDefaultItem As Boolean                         '内訳デフォルト選択
        Public DefaultItem1 As Integer                              '内訳デフォルトカテゴリ
        Public DefaultItem2 As Integer                           '内訳デフォルト内訳項目
        Public SelectItem2Action As Integer                         '内訳選択アクション
        Public MoveShowFlag As Integer                              '振替データ表示フラグ
        Public MoveSumShowFlag As Integer                           '振替データ集計フラグ
        Public ColorMinus As System.Drawing.Color
        Public ColorZan As System.Drawing.Color
        Public ColorSyunyuSum As System.Drawing.Color
        Public ColorSyunyuMove As System.Drawing.Color
        Public ColorSyunyuMoveDetails As System.Drawing.Color
        Public ColorSyunyu As System.Drawing.Color
        Public ColorSyunyuDetails As System.Drawing.Color
        Public ColorSisyutuSum As System.Drawing.Color
        Public ColorSisyutuMove As System.Drawing.Color
        Public ColorSisyutuMoveDetails As System.Drawing.Color
        Public ColorSisyutu As System.Drawing.Color
        Public ColorSisyutuDetails As System.Drawing.Color
        Public ColorProfit As System.Drawing.Color
        Public ColorSelectColum As System.Drawing.Color
        Public ColorCreditInput As System.Drawing.Color
        Public ColorScheduleSelect As System.Drawing.Color
        Public ColorScheduleHolyday As System.Drawing.Color
        Public ColorScheduleSatuday As System.Drawing.Color
        ''' <summary>
        ''' This list must be non-Nothing before gdatFncNextOpen or gstrFncHolidayName runs, because
        ''' both loop over its Count.
        ''' </summary>
        Public HolidayMonth As ArrayList
        Public HolidayDay As ArrayList
        Public HolidayName As ArrayList
 
    End Structure

    Public Structure Type_CommonFormDbName
        Public Status As Integer
        Public TitleName As String
        Public DatabaseName As String
    End Structure

    Public Structure Type_CommonFormSearch
        Public Status As Integer
        Public SelectMoveData As Boolean
        Public SelectDate As Date
        Public SelectId As Integer
    End Structure

    Public Structure Type_CommonFormChartFlagAccount
        Public Status As Integer
        Public AllSelect As Boolean
    End Structure

    Public Structure Type_CommonFormChartFlagItem
        Public Status As Integer
        Public AllSelect As Boolean
    End Structure
    ' -------------------------------------------------------------------------------------------------------------------
    ' 変数宣言(アプリケーション)----------------------------------------------------------------------------------------
    ' -------------------------------------------------------------------------------------------------------------------
    '    データベース情報
    Public gstrCurrentDatabaseFile As String                '現在のデータベースファイル
    Public gstrCurrentDatabaseName As String                '現在のデータベース名称

    '    DB接続オブジェクト
    Public gadoConnection As OleDb.OleDbConnection          'DBコネクション
    Public gadoTransaction As OleDb.OleDbTransaction        'DBトランザクション

    '    汎用
    Public gtypCommonSetting As Type_CommonSetting          '共通設定

    '    フォーム間連結(変数)
    Public gtypCommonFormMain As Type_CommonFormMain
    Public gtypCommonFormMstAccount As Type_CommonFormMstAccount
    Public gtypCommonFormMstAccountDetails As Type_CommonFormMstAccountDetails

    Public gintSettingAutoStartId As Integer

    Public gtypCommonFormMstItem As Type_CommonFormMstItem
    Public gtypCommonFormMstItem1Details As Type_CommonFormMstItem1Details
    Public gtypCommonFormMstItem2Details As Type_CommonFormMstItem2Details

    Public gtypCommonFormMstGoods As Type_CommonFormMstGoods
    Public gtypCommonFormMstGoodsDetails As Type_CommonFormMstGoodsDetails

    Public gtypCommonFormMstShop As Type_CommonFormMstShop
    Public gtypCommonFormMstShopDetails As Type_CommonFormMstShopDetails

    Public gtypCommonFormOption As Type_CommonFormOption
    Public gtypCommonFormCalendar As Type_CommonFormCalendar
    Public gtypCommonFormBudget As Type_CommonFormBudget
    Public gtypCommonFormReport As Type_CommonFormReport
    Public gtypCommonFormHoliday As Type_CommonFormHoliday
    Public gtypCommonFormStartup As Type_CommonFormStartup

    Public gtypCommonFormInputAuto As Type_CommonFormInputAuto
    Public gtypCommonFormInputAutoDetails As Type_CommonFormInputAutoDetails
    Public gtypCommonFormInputAutoDetailsMove As Type_CommonFormInputAutoDetailsMove

    Public gtypCommonFormChart As Type_CommonFormChart
    Public gtypCommonFormForeingCurrency As Type_CommonFormForeingCurrency
    Public gtypCommonFormRate As Type_CommonFormRate

    Public gtypCommonFormDbName As Type_CommonFormDbName
    Public gtypCommonFormSearch As Type_CommonFormSearch

    Public gtypCommonFormChartFlagAccount As Type_CommonFormChartFlagAccount
    Public gtypCommonFormChartFlagItem As Type_CommonFormChartFlagItem

    Public CalendarColumnDefaultValue As Date

    Public Const gC_ApplicationDate_Min As Date = #1/1/0100#               'データ入力最古日付

    ''' <summary>
    ''' This function has no As clause, so it returns Object. It builds the path as the executable's
    ''' directory, then "\", then gC_DataBaseFileName, and it does not consult
    ''' gstrCurrentDatabaseFile.
    ''' </summary>
    Function gstrFncDataBasePath()

        ' 機能： データベースパスを取得する
        ' 返却： DB格納パス
        ' 備考：

        gstrFncDataBasePath = System.IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location) & "\" & gC_DataBaseFileName

    End Function

    ''' <summary>
    ''' The function returns the next run date for an automatic entry. CycleKbn picks the rule.
    ''' Month1 to Month12 act as flags, and a month counts as selected only when its flag equals 1.
    ''' </summary>
    Public Function gdatAutoNextDate(ByVal BaseDate As Date, ByVal CycleKbn As Integer, ByVal Month1 As Integer, ByVal Month2 As Integer, ByVal Month3 As Integer, ByVal Month4 As Integer, ByVal Month5 As Integer, ByVal Month6 As Integer, ByVal Month7 As Integer, ByVal Month8 As Integer, ByVal Month9 As Integer, ByVal Month10 As Integer, ByVal Month11 As Integer, ByVal Month12 As Integer) As Date
        ' 機能：　実施予定日
        ' 引数：　BaseDate（基準日）
        ' 　　　　CycleKbn（更新区分）
        ' 　　　　Month1～Month12（更新月）
        ' 返却：　実施予定日
        ' 備考：　
        Dim i_date_0 As Date
        Dim i_index_0 As Integer
        ' For example, the every-month rule turns a base on day 31 into the last day of the next
        ' month when that month is shorter, because DateAdd clamps the day.
        Select Case CycleKbn
            Case gC_GeneralKbnId_CycleKbnEeveryMonth
                gdatAutoNextDate = DateAdd(DateInterval.Month, 1, BaseDate)

            Case gC_GeneralKbnId_CycleKbnSelectMonth
                ' Each offset is added to BaseDate itself, not to the previous candidate, so day
                ' clamping does not build up. With a base on the 31st and only March flagged, a
                ' base in January tries February first, which is clamped and not flagged, and then
                ' finds March 31.
                For i_index_0 = 1 To 12
                    i_date_0 = DateAdd(DateInterval.Month, i_index_0, BaseDate)
                    If Month1 = 1 Then
                        If Month(i_date_0) = 1 Then Return i_date_0
                    End If
                    If Month2 = 1 Then
                        If Month(i_date_0) = 2 Then Return i_date_0
                    End If
                    If Month3 = 1 Then
                        If Month(i_date_0) = 3 Then Return i_date_0
                    End If
                    If Month4 = 1 Then
                        If Month(i_date_0) = 4 Then Return i_date_0
                    End If
                    If Month5 = 1 Then
                        If Month(i_date_0) = 5 Then Return i_date_0
                    End If
                    If Month6 = 1 Then
                        If Month(i_date_0) = 6 Then Return i_date_0
                    End If
                    If Month7 = 1 Then
                        If Month(i_date_0) = 7 Then Return i_date_0
                    End If
                    If Month8 = 1 Then
                        If Month(i_date_0) = 8 Then Return i_date_0
                    End If
                    If Month9 = 1 Then
                        If Month(i_date_0) = 9 Then Return i_date_0
                    End If
                    If Month10 = 1 Then
                        If Month(i_date_0) = 10 Then Return i_date_0
                    End If
                    If Month11 = 1 Then
                        If Month(i_date_0) = 11 Then Return i_date_0
                    End If
                    If Month12 = 1 Then
                        If Month(i_date_0) = 12 Then Return i_date_0
                    End If
                Next
                ' When no flag is 1, none of the twelve months that follow matches, so the base
                ' date comes back unchanged.
                Return BaseDate

            Case Else
                Return BaseDate
        End Select

    End Function

    ''' <summary>
    ''' The function returns a new ArrayList of System.Drawing.Color values, in a fixed order, on
    ''' each call. A caller can change its copy without affecting later calls.
    ''' </summary>
    Public Function garrColorList() As ArrayList

        ' 機能： 色一覧
        ' 返却： 色一覧
        ' 備考： ArrayList Type
        Dim arr_color As New ArrayList

        arr_color.Add(Color.Black)
        arr_color.Add(Color.Navy)
        arr_color.Add(Color.DarkBlue)
        arr_color.Add(Color.MediumBlue)
        arr_color.Add(Color.Blue)
        arr_color.Add(Color.DarkGreen)
        arr_color.Add(Color.Green)
        arr_color.Add(Color.Teal)
        arr_color.Add(Color.DarkCyan)
        arr_color.Add(Color.DeepSkyBlue)
        arr_color.Add(Color.DarkTurquoise)
        arr_color.Add(Color.MediumSpringGreen)
        arr_color.Add(Color.Lime)
        arr_color.Add(Color.SpringGreen)
        arr_color.Add(Color.Aqua)
        arr_color.Add(Color.Cyan)
        arr_color.Add(Color.MidnightBlue)
        arr_color.Add(Color.DodgerBlue)
        arr_color.Add(Color.LightSeaGreen)
        arr_color.Add(Color.ForestGreen)
        arr_color.Add(Color.SeaGreen)
        arr_color.Add(Color.DarkSlateGray)
        arr_color.Add(Color.LimeGreen)
        arr_color.Add(Color.MediumSeaGreen)
        arr_color.Add(Color.Turquoise)
        arr_color.Add(Color.RoyalBlue)
        arr_color.Add(Color.SteelBlue)
        arr_color.Add(Color.DarkSlateBlue)
        arr_color.Add(Color.MediumTurquoise)
        arr_color.Add(Color.Indigo)
        arr_color.Add(Color.DarkOliveGreen)
        arr_color.Add(Color.CadetBlue)
        arr_color.Add(Color.CornflowerBlue)
        arr_color.Add(Color.MediumAquamarine)
        arr_color.Add(Color.DimGray)
        arr_color.Add(Color.SlateBlue)
        arr_color.Add(Color.OliveDrab)
        arr_color.Add(Color.SlateGray)
        arr_color.Add(Color.LightSlateGray)
        arr_color.Add(Color.MediumSlateBlue)
        arr_color.Add(Color.LawnGreen)
        arr_color.Add(Color.Chartreuse)
        arr_color.Add(Color.Aquamarine)
        arr_color.Add(Color.Maroon)
        arr_color.Add(Color.Purple)
        arr_color.Add(Color.Olive)
        arr_color.Add(Color.Gray)
        arr_color.Add(Color.SkyBlue)
        arr_color.Add(Color.LightSkyBlue)
        arr_color.Add(Color.BlueViolet)
        arr_color.Add(Color.DarkRed)
        arr_color.Add(Color.DarkMagenta)
        arr_color.Add(Color.SaddleBrown)
        arr_color.Add(Color.DarkSeaGreen)
        arr_color.Add(Color.LightGreen)
        arr_color.Add(Color.MediumPurple)
        arr_color.Add(Color.DarkViolet)
        arr_color.Add(Color.PaleGreen)
        arr_color.Add(Color.DarkOrchid)
        arr_color.Add(Color.YellowGreen)
        arr_color.Add(Color.Sienna)
        arr_color.Add(Color.Brown)
        arr_color.Add(Color.DarkGray)
        arr_color.Add(Color.LightBlue)
        arr_color.Add(Color.GreenYellow)
        arr_color.Add(Color.PaleTurquoise)
        arr_color.Add(Color.LightSteelBlue)
        arr_color.Add(Color.PowderBlue)
        arr_color.Add(Color.Firebrick)
        arr_color.Add(Color.DarkGoldenrod)
        arr_color.Add(Color.MediumOrchid)
        arr_color.Add(Color.RosyBrown)
        arr_color.Add(Color.DarkKhaki)
        arr_color.Add(Color.Silver)
        arr_color.Add(Color.MediumVioletRed)
        arr_color.Add(Color.IndianRed)
        arr_color.Add(Color.Peru)
        arr_color.Add(Color.Chocolate)
        arr_color.Add(Color.Tan)
        arr_color.Add(Color.LightGray)
        arr_color.Add(Color.Thistle)
        arr_color.Add(Color.Orchid)
        arr_color.Add(Color.Goldenrod)
        arr_color.Add(Color.PaleVioletRed)
        arr_color.Add(Color.Crimson)
        arr_color.Add(Color.Gainsboro)
        arr_color.Add(Color.Plum)
        arr_color.Add(Color.BurlyWood)
        arr_color.Add(Color.LightCyan)
        arr_color.Add(Color.Lavender)
        arr_color.Add(Color.DarkSalmon)
        arr_color.Add(Color.Violet)
        arr_color.Add(Color.PaleGoldenrod)
        arr_color.Add(Color.LightCoral)
        arr_color.Add(Color.Khaki)
        arr_color.Add(Color.AliceBlue)
        arr_color.Add(Color.Honeydew)
        arr_color.Add(Color.Azure)
        arr_color.Add(Color.SandyBrown)
        arr_color.Add(Color.Wheat)
        arr_color.Add(Color.Beige)
        arr_color.Add(Color.WhiteSmoke)
        arr_color.Add(Color.MintCream)
        arr_color.Add(Color.GhostWhite)
        arr_color.Add(Color.Salmon)
        arr_color.Add(Color.AntiqueWhite)
        arr_color.Add(Color.Linen)
        arr_color.Add(Color.LightGoldenrodYellow)
        arr_color.Add(Color.OldLace)
        arr_color.Add(Color.Red)
        arr_color.Add(Color.Fuchsia)
        arr_color.Add(Color.Magenta)
        arr_color.Add(Color.DeepPink)
        arr_color.Add(Color.OrangeRed)
        arr_color.Add(Color.Tomato)
        arr_color.Add(Color.HotPink)
        arr_color.Add(Color.Coral)
        arr_color.Add(Color.DarkOrange)
        arr_color.Add(Color.LightSalmon)
        arr_color.Add(Color.Orange)
        arr_color.Add(Color.LightPink)
        arr_color.Add(Color.Pink)
        arr_color.Add(Color.Gold)
        arr_color.Add(Color.PeachPuff)
        arr_color.Add(Color.NavajoWhite)
        arr_color.Add(Color.Moccasin)
        arr_color.Add(Color.Bisque)
        arr_color.Add(Color.MistyRose)
        arr_color.Add(Color.BlanchedAlmond)
        arr_color.Add(Color.PapayaWhip)
        arr_color.Add(Color.LavenderBlush)
        arr_color.Add(Color.SeaShell)
        arr_color.Add(Color.Cornsilk)
        arr_color.Add(Color.LemonChiffon)
        arr_color.Add(Color.FloralWhite)
        arr_color.Add(Color.Snow)
        arr_color.Add(Color.Yellow)
        arr_color.Add(Color.LightYellow)
        arr_color.Add(Color.Ivory)
        arr_color.Add(Color.White)
        garrColorList = arr_color
    End Function

    ''' <summary>
    ''' The sub swaps the contents of two rows column by column, rather than moving DataRow objects,
    ''' so each row keeps its position and its identity and only its values change. FromIndex equal
    ''' to ToIndex leaves the table as it was. Both indexes must lie inside Rows, or the indexer
    ''' throws.
    ''' </summary>
    Public Sub gSubChengeTataTable(ByVal BaseDataTable As DataTable, ByVal FromIndex As Integer, ByVal ToIndex As Integer)

        ' 機能： データテーブルの行順位を入れ替える
        ' 引数： BaseDataTable（変更元テーブル）
        ' 　　： FromIndex（開始行インデックス）
        ' 　　： ToIndex（行先インデックス）
        ' 返却：
        ' 備考：

        Dim GridValue_0 As Object

        ' GridValue_0 holds the target's value while the source overwrites it, and then that saved
        ' value is written back into the source row.
        For i = 0 To BaseDataTable.Columns.Count - 1
            GridValue_0 = BaseDataTable.Rows(ToIndex).Item(i)
            BaseDataTable.Rows(ToIndex).Item(i) = BaseDataTable.Rows(FromIndex).Item(i)
            BaseDataTable.Rows(FromIndex).Item(i) = GridValue_0
        Next

    End Sub

  ''' <summary>
  ''' The function returns the cell value as a Decimal when IsNumeric accepts it. Empty, Nothing and
  ''' non-numeric cells give 0. Any exception, such as a row or column index out of range, also
  ''' gives 0 instead of surfacing.
  ''' </summary>
  Public Function gdecFncDataGridView(ByVal BaseDataGridView As DataGridView, ByVal RowIndex As Integer, ByVal ColIndex As Integer) As Decimal

        ' 機能： データグリッドのセルから数値を取得
        ' 引数： BaseDataGridView（データグリッド・コントロール）
        ' 　　： RowIndex（行インデックス）
        ' 　　： ColIndex（列インデックス）
        ' 返却：
        ' 備考：

        Try

            If Microsoft.VisualBasic.IsNumeric(BaseDataGridView.Rows(RowIndex).Cells(ColIndex).Value) Then
                gdecFncDataGridView = CDec(BaseDataGridView.Rows(RowIndex).Cells(ColIndex).Value)
            Else
                gdecFncDataGridView = 0
            End If
        Catch ex As Exception

            gdecFncDataGridView = 0
        End Try

    End Function

    ''' <summary>
    ''' TableRowBalanceKbn holds one balance code per grid row, by index. The optional
    ''' TableRowDataKbn list, when given, must be parallel to it. Only rows up to the shorter list's
    ''' count are colored, and codes not listed here keep whatever BackColor the row already had.
    ''' </summary>
    Public Sub gSubBalanceTableColoring(ByVal BaseDataGridView As DataGridView, ByVal TableRowBalanceKbn As ArrayList, Optional ByVal TableRowDataKbn As ArrayList = Nothing)

        ' 機能： 残差行の背景色設定
        ' 引数： BaseDataGridView（対象グリッド・コントロール）
        ' 　　： TableRowBalanceKbn（グリッド行毎の残差区分）
        ' 返却：
        ' 備考： 残差行の背景色変更

        For index = 0 To TableRowBalanceKbn.Count - 1
            ' Value 5 is the same as gC_BalanceKbnZenzan, so the carried-forward row shares
            ' ColorZan with the balance row (98).
            Select Case TableRowBalanceKbn(index)
                Case 5
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorZan
                Case gC_BalanceKbnSyunyuSum
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuSum
                Case gC_BalanceKbnMoveSyunyu
                    ' When no data-kind list is passed, every transfer, income or expense row
                    ' takes the total-row color. When the list is passed, only rows marked
                    ' gC_TableDataKbn_Sum (1) do, and any other value takes the Details color.
                    If IsNothing(TableRowDataKbn) Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuMove
                    ElseIf TableRowDataKbn(index) = gC_TableDataKbn_Sum Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuMove
                    Else
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuMoveDetails
                    End If
                Case gC_BalanceKbnSyunyu
                    If IsNothing(TableRowDataKbn) Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyu
                    ElseIf TableRowDataKbn(index) = gC_TableDataKbn_Sum Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyu
                    Else
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuDetails
                    End If
                Case gC_BalanceKbnSisyutuSum
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutuSum
                Case gC_BalanceKbnMoveSisyutu
                    If IsNothing(TableRowDataKbn) Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutuMove
                    ElseIf TableRowDataKbn(index) = gC_TableDataKbn_Sum Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutuMove
                    Else
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutuMoveDetails
                    End If
                Case gC_BalanceKbnSisyutu
                    If IsNothing(TableRowDataKbn) Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutu
                    ElseIf TableRowDataKbn(index) = gC_TableDataKbn_Sum Then
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutu
                    Else
                        BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSisyutuDetails
                    End If
                Case gC_BalanceKbnProfit
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorProfit

                Case gC_BalanceKbnZandaka
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorZan         '残高

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Rows marked 1 in TableRowAutoInput take ColorSyunyuMove. Rows marked 0 are not touched, so a
    ''' row that was colored earlier keeps its old color.
    ''' </summary>
    Public Sub gSubInputTableColoring(ByVal BaseDataGridView As DataGridView, ByVal TableRowAutoInput As ArrayList)

        ' 機能： 自動入力行の背景色設定
        ' 引数： BaseDataGridView（対象グリッド・コントロール）
        ' 　　： TableRowAutoInput（グリッド行毎の自動入力区分）
        ' 返却：
        ' 備考： 自動入力行の背景色変更

        For index = 0 To TableRowAutoInput.Count - 1
            Select Case TableRowAutoInput(index)
                Case 0      '通常入力

                Case 1      '自動入力
                    BaseDataGridView.Rows(index).DefaultCellStyle.BackColor = gtypCommonSetting.ColorSyunyuMove
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The function works out the debit date for a charge on BaseDate. First it finds the closing
    ''' date: this month's CloseDay if BaseDate is on or before it, otherwise next month's. Then it
    ''' moves DebitMonth months ahead, sets DebitDay, and shifts off closed days through
    ''' gdatFncNextOpen using HolidayKbn.
    ''' </summary>
    Public Function gdatFncDebitDate(ByVal BaseDate As Date, ByVal CloseDay As Integer, ByVal DebitMonth As Integer, ByVal DebitDay As Integer, ByVal HolidayKbn As Integer) As Date


        ' 機能： より遅い方の決済月を返却する
        ' 引数： BaseDate（基準日）
        ' 　　： DebitMonth（引き落とし月）
        ' 　　： DebitDay（引き落とし日）
        ' 　　： HolidayKbn（休日区分）
        ' 　　： CloseDay（締日）
        ' 返却：
        ' 備考： 

        Dim dat_base0 As Date       '引き落とし基準日
        Dim dat_result0 As Date

        ' A CloseDay of 99 takes the closing date from gdatFncMonthLastDate(BaseDate), without
        ' comparing days.
        If CloseDay = 99 Then
            dat_base0 = gdatFncMonthLastDate(BaseDate)
        Else
            ' For example, a charge on the 20th with CloseDay 25 closes this month on the 25th. A
            ' charge on the 28th closes next month on the 25th.
            If DateAndTime.Day(BaseDate) <= CloseDay Then
                ' The date is built as "year/month/day" text and checked with IsDate. A CloseDay
                ' the month lacks, such as 31 in a 30-day month, falls back to
                ' gdatFncMonthLastDate.
                If IsDate(Year(BaseDate) & "/" & Month(BaseDate) & "/" & CloseDay) = True Then
                    dat_base0 = CDate(Year(BaseDate) & "/" & Month(BaseDate) & "/" & CloseDay)
                Else
                    dat_base0 = gdatFncMonthLastDate(BaseDate)
                End If
            Else
                If IsDate(Year(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & Month(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & CloseDay) = True Then
                    dat_base0 = CDate(Year(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & Month(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & CloseDay)
                Else
                    ' This branch is reached only when DateAndTime.Day(BaseDate) > CloseDay and CloseDay does
                    ' not exist in the next month. DateAdd then clamps to that month's last day.
                    ' Example: BaseDate 2023/01/31 with CloseDay 30 gives 2023/02/28.
                    dat_base0 = CDate(Year(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & Month(DateAdd(DateInterval.Month, 1, BaseDate)) & "/" & DateAndTime.Day(DateAdd(DateInterval.Month, 1, BaseDate)))
                End If
            End If
        End If

        ' For example, a close on the 25th with DebitMonth 1 and DebitDay 10 gives the 10th of the
        ' month after the close, before any holiday shift.
        dat_result0 = DateAdd(DateInterval.Month, DebitMonth, dat_base0)
        ' DebitDay 99 means the last day of the target month. A DebitDay the month lacks is also
        ' clamped there. Formatting to yyyy/MM/dd and converting back drops any time of day.
        If DebitDay = 99 Then
            dat_result0 = CDate(Format(gdatFncMonthLastDate(dat_result0), "yyyy/MM/dd"))
        Else
            If IsDate(Year(dat_result0) & "/" & Month(dat_result0) & "/" & DebitDay) = True Then
                dat_result0 = CDate(Format(CDate(Year(dat_result0) & "/" & Month(dat_result0) & "/" & DebitDay), "yyyy/MM/dd"))
            Else
                dat_result0 = CDate(Format(gdatFncMonthLastDate(dat_result0), "yyyy/MM/dd"))
            End If
        End If

        ' gdatFncNextOpen returns Object, so CDate restores the Date type.
        Return CDate(gdatFncNextOpen(dat_result0, HolidayKbn))
    End Function

    ''' <summary>
    ''' arg is untyped and handled late-bound. After trimming, empty text counts as valid.
    ''' Non-numeric text fails. The &gt; and &lt; tests compare the text numerically against the
    ''' bounds. The final CDec inside Try catches values that IsNumeric accepts but Decimal cannot
    ''' hold.
    ''' </summary>
    Public Function gbooFncCurrencyCheck(ByVal arg) As Boolean

        ' 機能： 通貨数値としての有効性を返却する
        ' 引数： arg（文字列）
        ' 返却： Boolean
        ' 備考： ""は有効としてTrue
        Dim tmp_decimal0 As Decimal

        arg = Trim(arg)

        ' A Nothing argument compares equal to "" in Visual Basic, so Nothing also returns True.
        If arg = "" Then
            gbooFncCurrencyCheck = True
        ElseIf Microsoft.VisualBasic.IsNumeric(arg) = False Then
            gbooFncCurrencyCheck = False
        ElseIf arg > gC_MaxNumeric Then
            gbooFncCurrencyCheck = False
        ElseIf arg < gC_MinNumeric Then
            gbooFncCurrencyCheck = False
        Else
            Try
                tmp_decimal0 = CDec(arg)
                gbooFncCurrencyCheck = True
            Catch ex As Exception
                gbooFncCurrencyCheck = False
            End Try
        End If

    End Function

    ''' <summary>
    ''' GetInvalidFileNameChars, with "\" added, covers the path separators, so a full path fails and
    ''' only a bare name passes. An empty string returns True.
    ''' </summary>
    Public Function gbooFncFileNameCheck(ByVal arg As String) As Boolean

        ' 機能：　arg が有効なファイル名の場合は「True」を返し、それ以外の場合は「False」を返す。
        ' 引数：  arg (ファイル名)
        ' 返却：  
        ' 備考：

        Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars()
        ' Off Windows the list has only "/" and NUL, but the program joins its paths with "\" (read
        ' as a separator under MONO_IOMAP), so "\" is refused as well.
        invalidChars = invalidChars.Concat({"\"c}).ToArray()

        ' A Nothing arg throws from IndexOfAny instead of returning False.
        If arg.IndexOfAny(invalidChars) < 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Valid text, including empty text, is reformatted in place. Invalid text raises message W103
    ''' and selects the whole box for correction. For example, empty text becomes "0" when ZeroFlag
    ''' is True, and stays "" otherwise.
    ''' </summary>
    Public Sub gSubCurrencyCheck(ByVal MyTextBox As TextBox, ByVal ZeroFlag As Boolean)

        ' 機能： 通貨チェック（TextBox）
        ' 引数： MyTextBox（対象TextBox）
        ' 　　   ZeroFlag（0表記）
        ' 返却：
        ' 備考：

        If gbooFncCurrencyCheck(MyTextBox.Text) = True Then
            If ZeroFlag = True Then
                ' gdecFncSpaceCDec turns the checked text into a Decimal, so earlier formatted
                ' output such as "1,234.5" comes back as 1234.5 and is formatted again.
                MyTextBox.Text = gstrFncFormatCurrencyZero(gdecFncSpaceCDec(MyTextBox.Text))
            Else
                MyTextBox.Text = gstrFncFormatCurrency(gdecFncSpaceCDec(MyTextBox.Text))
            End If
        Else
            gobjFncMessage("W103", "", "", "")
            MyTextBox.Focus()
            MyTextBox.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' CurrencyId affects only the ZeroFlag branch. With ZeroFlag False, the text goes through
    ''' gstrFncFormatCurrency exactly as in the two-argument overload.
    ''' </summary>
    Public Sub gSubCurrencyCheck(ByVal MyTextBox As TextBox, ByVal ZeroFlag As Boolean, ByVal CurrencyId As Integer)

        ' 機能： 通貨チェック（TextBox）
        ' 引数： MyTextBox（対象TextBox）
        ' 　　   ZeroFlag（0表記）
        ' 　　   CurrencyId（通貨ID）
        ' 返却：
        ' 備考：

        If gbooFncCurrencyCheck(MyTextBox.Text) = True Then
            If ZeroFlag = True Then
                MyTextBox.Text = gstrFncFormatCurrencyZero(gdecFncSpaceCDec(MyTextBox.Text), CurrencyId)
            Else
                MyTextBox.Text = gstrFncFormatCurrency(gdecFncSpaceCDec(MyTextBox.Text))
            End If
        Else
            gobjFncMessage("W103", "", "", "")
            MyTextBox.Focus()
            MyTextBox.SelectAll()
        End If

    End Sub

    ''' <summary>
    ''' The function returns 0 for empty text, for Nothing (which equals "" in comparison) and for
    ''' non-numeric text. Text that IsNumeric accepts but CDec cannot convert also returns 0,
    ''' through the Catch, so the result is always a Decimal and never an exception.
    ''' </summary>
    Public Function gdecFncSpaceCDec(ByVal arg As String) As Decimal

        ' 機能： 文字列から数値への変換(戻り値 Decimal)
        ' 引数： arg
        ' 返却：
        ' 備考： ""および数値以外は0
        Dim tmp_decimal0 As Decimal

        If arg = "" Then
            gdecFncSpaceCDec = 0.0

        ElseIf Microsoft.VisualBasic.IsNumeric(arg) = False Then
            gdecFncSpaceCDec = 0.0

        Else
            Try
                tmp_decimal0 = CDec(arg)
                gdecFncSpaceCDec = tmp_decimal0
            Catch ex As Exception
                gdecFncSpaceCDec = 0.0
            End Try
        End If


    End Function

    ''' <summary>
    ''' With "#,###.##", zero gives an empty string, 1234.5 gives "1,234.5", and 0.5 gives ".5",
    ''' because no digit is forced on either side of the point.
    ''' </summary>
    Public Function gstrFncFormatCurrency(ByVal arg As Decimal) As String

        ' 機能： 書式設定（通貨）
        ' 引数： arg
        ' 返却： 
        ' 備考： 0は表示しない

        gstrFncFormatCurrency = Format(arg, "#,###.##")

    End Function

    ''' <summary>
    ''' The 0 before the point forces one integer digit, so zero gives "0" and 0.5 gives "0.5". The
    ''' fraction still shows only the digits it has.
    ''' </summary>
    Public Function gstrFncFormatCurrencyZero(ByVal arg As Decimal) As String

        ' 機能： 書式編成（通貨→０表記）
        ' 引数： arg
        ' 返却：
        ' 備考： 0を表示

        gstrFncFormatCurrencyZero = Format(arg, "#,##0.##")

    End Function

    ''' <summary>
    ''' CurrencyId 0 formats without decimals, so 1234.56 gives "1,235". Any other id always shows
    ''' two decimals, so 5 gives "5.00".
    ''' </summary>
    Public Function gstrFncFormatCurrencyZero(ByVal arg As Decimal, ByVal CurrencyId As Integer) As String

        ' 機能： 書式編成（通貨→０表記）
        ' 引数： arg
        ' 引数： CurrencyId
        ' 返却：
        ' 備考： 0を表示

        If CurrencyId = 0 Then
            gstrFncFormatCurrencyZero = Format(arg, "#,##0")
        Else
            gstrFncFormatCurrencyZero = Format(arg, "#,##0.00")
        End If

    End Function

    ''' <summary>
    ''' The "/" in the pattern is replaced with the current culture's date separator.
    ''' gstrFncFormatDateSql uses the invariant culture to avoid exactly that.
    ''' </summary>
    Public Function gstrFncFormatDate8(ByVal arg As Date) As String

        ' 機能： 書式編成（日付→yyyy/MM/dd表記）
        ' 引数： arg
        ' 返却： 
        ' 備考： 

        gstrFncFormatDate8 = Format(arg, "yyyy/MM/dd")

    End Function

    Public Function gstrFncFormatDate6(ByVal arg As Date) As String

        ' 機能： 書式編成（日付→yyyy/MM表記）
        ' 引数： arg
        ' 返却： 
        ' 備考： 

        gstrFncFormatDate6 = Format(arg, "yyyy/MM")
    End Function

    ''' <summary>
    ''' A date as the SQL's #...# literals take it: yyyy/MM/dd HH:mm:ss in the invariant culture,
    ''' which Jet reads the same under every regional setting.
    ''' </summary>
    Public Function gstrFncFormatDateSql(ByVal arg As Date) As String
        Return arg.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' "ddd" gives the day-of-week abbreviation in the current culture's language, and "/" is the
    ''' culture's date separator.
    ''' </summary>
    Public Function gstrFncFormatDateMDW(ByVal arg As Date) As String

        ' 機能： 書式編成（日付→M/d(ddd)表記）
        ' 引数： arg
        ' 返却： 
        ' 備考： 

        gstrFncFormatDateMDW = Format(arg, "M/d(ddd)")
    End Function

    ''' <summary>
    ''' gtypFncCloseDay maps the date to its fiscal period. Only CloseYear is used here, and it is
    ''' placed into the "{0}年度" label.
    ''' </summary>
    Public Function gstrFncFormatDateCloseYear(ByVal arg As Date) As String

        ' 機能： 書式設定（日付→決算年度表記）
        ' 引数： arg
        ' 返却：
        ' 備考：

        Dim typ_closeday As New Type_CommonCloseDay

        typ_closeday = gtypFncCloseDay(arg)

        gstrFncFormatDateCloseYear = String.Format("{0}年度", typ_closeday.CloseYear)

    End Function

    ''' <summary>
    ''' This takes the same period lookup as gstrFncFormatDateCloseYear and labels both CloseYear
    ''' and CloseMonth.
    ''' </summary>
    Public Function gstrFncFormatDateCloseMonth(ByVal arg As Date) As String

        ' 機能： 書式設定（日付→決算月度表記）
        ' 引数： arg
        ' 返却：
        ' 備考：

        Dim typ_closeday As New Type_CommonCloseDay

        typ_closeday = gtypFncCloseDay(arg)

        gstrFncFormatDateCloseMonth = String.Format("{0}年{1}月度", typ_closeday.CloseYear, typ_closeday.CloseMonth)

    End Function

    ''' <summary>
    ''' Each single quote is doubled so the text can sit inside a quoted SQL string literal. For
    ''' example, "it's" becomes "it''s". Empty text, and Nothing, which compares equal to "", give
    ''' "".
    ''' </summary>
    Public Function gstrFncReplaceString(ByVal arg As String) As String

        ' 機能：　ReplaceStirng(文字列置き換え)
        ' 引数：　
        ' 返却：　文字列置き換え
        ' 備考：　

        If arg = "" Then
            gstrFncReplaceString = ""
        Else
            gstrFncReplaceString = Replace(arg, "'", "''")

        End If
    
    End Function

    ''' <summary>
    ''' Rounds half away from zero at iDigits decimals. 2.345 with 2 digits gives 2.35, and -2.345
    ''' gives -2.35. A negative iDigits rounds to tens and above, so 1234 with -1 gives 1230. dCoef
    ''' is a Decimal, so the arithmetic runs in Decimal.
    ''' </summary>
    Public Function ToHalfAdjust(ByVal dValue As Decimal, ByVal iDigits As Integer) As Decimal

        ' 機能： 四捨五入を行う VB.NET 版
        ' 引数：
        ' 返却：
        ' 備考：

        Dim dCoef As Decimal = CDec(System.Math.Pow(10, iDigits))

        ' Zero takes the Ceiling branch. Ceiling of -0.5 is 0, so zero stays 0 for any iDigits.
        If dValue > 0 Then
            Return System.Math.Floor((dValue * dCoef) + 0.5D) / dCoef
        Else
            Return System.Math.Ceiling((dValue * dCoef) - 0.5D) / dCoef
        End If
    End Function

    ''' <summary>
    ''' This sub is the shutdown step. It only closes the shared connection through
    ''' Control_ConnectionClose.
    ''' </summary>
    Public Sub gSubEnd()

        ' 機能： オブジェクトの破棄
        ' 引数：
        ' 返却：
        ' 備考：

        Control_ConnectionClose()


    End Sub

    ''' <summary>
    ''' Elements are compared late-bound, and the result is converted to Integer. An empty list
    ''' gives 0, which cannot be told apart from a list whose maximum is 0. For example, 3, 7 and 5
    ''' give 7, and -4 and -2 give -2.
    ''' </summary>
    Function gintFncArrayListMax(ByVal Data As ArrayList) As Integer

        ' 機能： ArrayList内の最大値を返却
        ' 引数： Data（ArrayList）
        ' 返却： 最大値
        ' 備考： 引数をDecimal,Stringへは"ByVal Data As ArrayList"の様に変更を行う

        Dim code_2 As Integer


        If Data.Count = 0 Then
            gintFncArrayListMax = 0
        ElseIf Data.Count = 1 Then
            gintFncArrayListMax = Data(0)
        Else
            code_2 = Data(0)
            For i = 0 To Data.Count - 1
                If code_2 < Data(i) Then code_2 = Data(i)
            Next
            gintFncArrayListMax = code_2
        End If

    End Function

    ''' <summary>
    ''' This is a linear search that returns the index of the first element equal to Key, or -1 when
    ''' none matches. The comparison is late-bound, so each element must be comparable with a Date.
    ''' </summary>
    Function gintFncArrayListIndex(ByVal Data As ArrayList, ByVal Key As Date) As Integer

        ' 機能： Date型データ ArrayList位置を取得する（KEY指定）
        ' 引数： Data（ArrayList）
        ' 　　： Key（日付）
        ' 返却： ArrayList位置
        ' 備考：

        For i = 0 To Data.Count - 1
            If Data(i) = Key Then
                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' This returns the first index whose element equals Key under Visual Basic string comparison,
    ''' or -1 when there is none. Duplicates after the first are never reported.
    ''' </summary>
    Function gintFncArrayListIndex(ByVal Data As ArrayList, ByVal Key As String) As Integer

        ' 機能： String型データ ArrayList位置を取得する（KEY指定）
        ' 引数： Data（Arraylist）
        ' 　　： Key（キー）
        ' 返却： ArrayList位置
        ' 備考：

        For i = 0 To Data.Count - 1
            If Data(i) = Key Then
                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' This returns the first index whose element equals Key numerically, or -1 when none does.
    ''' </summary>
    Function gintFncArrayListIndex(ByVal Data As ArrayList, ByVal Key As Integer) As Integer

        ' 機能： Integer型データ ArrayList位置を取得する（KEY指定）
        ' 引数：Data（Arraylist）
        ' 　　： Key（キー）
        ' 返却： ArrayList位置
        ' 備考：

        For i = 0 To Data.Count - 1
            If Data(i) = Key Then
                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Each key string is converted with CDbl before the comparison, so key "12" matches 12. A key
    ''' that is not numeric makes CDbl throw instead of being skipped.
    ''' </summary>
    Function gintFncArrayListIndex(ByVal Data As Collections.Specialized.NameValueCollection, ByVal Key As Integer) As Integer

        ' 機能： NameValueCollectionデータ NameValueCollection位置を取得する（KEY指定）
        ' 引数：Data（NameValueCollection）
        ' 　　： Key（キー）
        ' 返却： NameValueCollection位置
        ' 備考：

        For i = 0 To Data.Count - 1
            If CDbl(Data.Keys(i)) = Key Then
                Return i
            End If
        Next
        Return -1

    End Function

    ''' <summary>
    ''' The items in the ComboBox must be in the same order as the keys in Data, because
    ''' SelectedIndex is used directly as a key position. No selection gives 0, which looks the same
    ''' as a real key 0.
    ''' </summary>
    Function gintFncSelectComboBoxKey(ByVal ComboBox As ComboBox, ByVal Data As Collections.Specialized.NameValueCollection) As Integer

        ' 機能： SelectedIndexから選択されたキー（NameValueCollection) を返却する
        ' 引数： Data（キー入りデータ）
        ' 　　： ComboBox（コンボボックス）
        ' 返却： キー
        ' 備考：

        If ComboBox.SelectedIndex = -1 Then
            Return 0
        Else
            Return CInt(Data.Keys(ComboBox.SelectedIndex))
        End If

    End Function

    ''' <summary>
    ''' This also returns 0 when SelectedIndex points past the end of Data, so a ComboBox holding
    ''' more items than keys does not throw.
    ''' </summary>
    Function gintFncSelectComboBoxKey(ByVal ComboBox As ComboBox, ByVal Data As ArrayList) As Integer

        ' 機能： SelectedIndexから選択されたキー（ArrayList) を返却する
        ' 引数： Data（キー入りデータ）
        ' 　　： ComboBox（コンボボックス）
        ' 返却： キー
        ' 備考：

        If ComboBox.SelectedIndex = -1 Or Data.Count - 1 < ComboBox.SelectedIndex Then
            Return 0
        Else
            Return CInt(Data(ComboBox.SelectedIndex))
        End If

    End Function

    ''' <summary>
    ''' The selection is cleared only when SelectKey exists in Data. An unknown key leaves the
    ''' current selection as it was. A known key then selects its position and stops at the first
    ''' match.
    ''' </summary>
    Sub gSubSelectComboBox(ByVal ComboBox As ComboBox, ByVal SelectKey As String, ByVal Data As Collections.Specialized.NameValueCollection)

        ' 機能： SelectKeyから選択すべきComboBoxを決定し（NameValueCollection)
        ' 引数： SelectKey（選択キー）
        ' 　　　 ComboBox（コンボボックス）
        ' 　　： Data（キー入りデータ）
        ' 返却：
        ' 備考：

        If IsNothing(Data(SelectKey)) Then
        Else
            ComboBox.SelectedIndex = -1
        End If

        For i = 0 To Data.Keys.Count - 1
            If Data.Keys(i) = SelectKey Then
                ComboBox.SelectedIndex = i
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' The selection is cleared first, so a key not in the list leaves nothing selected. The loop
    ''' does not exit, so with duplicate keys the last match wins. Each assignment to SelectedIndex
    ''' can raise SelectedIndexChanged.
    ''' </summary>
    Sub gSubSelectComboBox(ByVal ComboBox As ComboBox, ByVal SelectKey As Integer, ByVal KeyList As ArrayList)

        ' 機能： SelectKeyから選択すべきComboBoxを決定し（ArrayList)
        ' 引数： SelectKey（選択キー）
        ' 　　　 ComboBox（コンボボックス）
        ' 　　： KeyList（キー入りデータ）
        ' 返却：
        ' 備考： 該当無し⇒未選択

        ComboBox.SelectedIndex = -1
        For i = 0 To KeyList.Count - 1
            If SelectKey = KeyList(i) Then
                ComboBox.SelectedIndex = i
            End If
        Next

    End Sub

    ''' <summary>
    ''' This is a reverse lookup by value. Only the first value stored under each key is compared,
    ''' and the key of the first match is returned, or "" when none matches.
    ''' </summary>
    Function gstrFncNameValueCollectionNameSearch(ByVal NameValueCollection As Collections.Specialized.NameValueCollection, ByVal Name As String) As String

        ' 機能： NameValueCollectionから文字列(Value)で検索しキー(Key)を返却
        ' 引数：
        ' 返却：
        ' 備考：

        For i = 0 To NameValueCollection.Keys.Count - 1
            If NameValueCollection.GetValues(i)(0) = Name Then
                Return NameValueCollection.GetKey(i)
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' The function returns Object. A day is closed if it is a national holiday, a Saturday or
    ''' Sunday, or a user-defined holiday. An open day is returned at once. For a closed day,
    ''' HolidayKbn decides the next step: 1 keeps it, 2 steps back a day, and 3 steps forward a day.
    ''' </summary>
    Public Function gdatFncNextOpen(ByVal BaseDate As Date, ByVal HolidayKbn As Integer)

        ' 機能： 引数がシステム日付の休業状態を調査し、次の営業日を返却する
        ' 引数： BaseDate（処理日付）
        ' 　　:  HolidayKbn（休日区分）
        ' 返却： 次の営業日付
        ' 備考：

        Dim dat_base0 As Date

        dat_base0 = BaseDate

        ' This allows at most 366 tries. With a HolidayKbn other than 1, 2 or 3, a closed date
        ' never moves, the loop runs out, and the original BaseDate is returned.
        For i = 0 To 365

            '法定休日判定
            If isHolidayCheck(dat_base0) = True Then
                '土日判定
            ElseIf Weekday(dat_base0) = vbSaturday Or Weekday(dat_base0) = vbSunday Then
                'カレンダーデータ（ユーザー指定）
            ElseIf gbooFncHolidayCheckUser(dat_base0) = True Then
            Else
                Return dat_base0
            End If

            '休日区分
            Select Case HolidayKbn
                Case 1  '休日移動しない
                    Return dat_base0
                Case 2  '前の日にずらす
                    ' For example, a Sunday with HolidayKbn 2 goes to Saturday and then to Friday.
                    ' Friday is returned if it is not a holiday.
                    dat_base0 = DateAdd(DateInterval.Day, -1, dat_base0)
                Case 3  '後の日にずらす
                    dat_base0 = DateAdd(DateInterval.Day, 1, dat_base0)
            End Select
        Next


        Return BaseDate

    End Function

    ''' <summary>
    ''' This checks BaseDate against each user-defined holiday, placed in BaseDate's year.
    ''' DateSerial gives midnight, so a BaseDate with a time of day never matches. DateSerial rolls
    ''' day overflow forward, so a 2/29 entry matches March 1 in a common year.
    ''' </summary>
    Private Function gbooFncHolidayCheckUser(ByVal BaseDate As Date) As Boolean

        ' 機能： BaseDateが任意のカレンダー処理日。
        ' 引数： BaseDate（処理日付）
        ' 返却： 休日（True）／通日（False）
        ' 備考： 

        For i = 0 To gtypCommonSetting.HolidayMonth.Count - 1
            If DateSerial(Year(BaseDate), CInt(gtypCommonSetting.HolidayMonth(i)), CInt(gtypCommonSetting.HolidayDay(i))) = BaseDate Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Fixed-date holidays are tested by day number. Moving Monday holidays use WeekOfMonth, so
    ''' "second Monday" means a Monday on day 8 to 14. The equinox days come from a formula based on
    ''' the year. Any Monday after a holiday counts as a substitute holiday.
    ''' </summary>
    Public Function isHolidayCheck(ByVal BaseDate As Date) As Boolean

        ' 機能：　BaseDateが日本の法定休日(国民の休日）ならばTrue
        ' 引数：　BaseDate（処理日付）
        ' 返却：　True（休日）
        ' 　　:　False（通日）
        ' 備考：

        Select Case Month(BaseDate)
            Case 1
                '元日
                If DateAndTime.Day(BaseDate) = 1 Then
                    Return True
                End If
                '成人の日
                If Year(BaseDate) < 2000 Then
                    If DateAndTime.Day(BaseDate) = 15 Then
                        Return True
                    End If
                Else
                    If WeekOfMonth(BaseDate) = 2 And Weekday(BaseDate) = vbMonday Then
                        Return True
                    End If
                End If
            Case 2
                '建国記念日
                If DateAndTime.Day(BaseDate) = 11 Then
                    Return True
                End If

            Case 3
                '春分の日
                If DateAndTime.Day(BaseDate) = Int(20.8431 + 0.242194 * (Year(BaseDate) - 1980) - Int((Year(BaseDate) - 1980) / 4)) Then
                    Return True
                End If

            Case 4
                '昭和の日
                If DateAndTime.Day(BaseDate) = 29 Then
                    Return True
                End If

            Case 5
                '憲法記念日
                If DateAndTime.Day(BaseDate) = 3 Then
                    Return True
                End If
                'こどもの日
                If DateAndTime.Day(BaseDate) = 5 Then
                    Return True
                End If
                '振替休日
                If DateAndTime.Day(BaseDate) = 6 Then
                    If Year(BaseDate) >= 2007 Then
                        If Weekday(BaseDate) = vbTuesday Or Weekday(BaseDate) = vbWednesday Then
                            Return True
                        End If
                    End If
                End If
                'みどりの日
                If Year(BaseDate) > 1988 Then
                    If DateAndTime.Day(BaseDate) = 4 Then
                        Return True
                    End If
                End If

            ' Months 6 and 8 have no entries, so their days reach only the Monday substitute test
            ' below.
            Case 6

            Case 7
                '海の日
                If Year(BaseDate) >= 1996 And Year(BaseDate) <= 2002 Then
                    If DateAndTime.Day(BaseDate) = 20 Then
                        Return True
                    End If
                ElseIf Year(BaseDate) >= 2003 Then
                    If WeekOfMonth(BaseDate) = 3 And Weekday(BaseDate) = vbMonday Then
                        Return True
                    End If
                End If

            Case 8

            Case 9
                '敬老の日
                If Year(BaseDate) >= 1966 And Year(BaseDate) <= 2002 Then
                    If DateAndTime.Day(BaseDate) = 15 Then
                        Return True
                    End If
                ElseIf Year(BaseDate) >= 2003 Then
                    If WeekOfMonth(BaseDate) = 3 And Weekday(BaseDate) = vbMonday Then
                        Return True
                    End If
                End If
                '秋分の日
                If DateAndTime.Day(BaseDate) = Int(23.2488 + 0.242194 * (Year(BaseDate) - 1980) - Int((Year(BaseDate) - 1980) / 4)) Then
                    Return True
                End If

            Case 10
                '体育の日
                If Year(BaseDate) >= 1966 And Year(BaseDate) <= 1999 Then
                    If DateAndTime.Day(BaseDate) = 10 Then
                        Return True
                    End If
                ElseIf Year(BaseDate) >= 2000 Then
                    If WeekOfMonth(BaseDate) = 2 And Weekday(BaseDate) = vbMonday Then
                        Return True
                    End If
                End If

            Case 11
                '文化の日
                If DateAndTime.Day(BaseDate) = 3 Then
                    Return True
                End If
                '勤労感謝の日
                If DateAndTime.Day(BaseDate) = 23 Then
                    Return True
                End If

            Case 12
                '天皇誕生日
                If DateAndTime.Day(BaseDate) = 23 Then
                    Return True
                End If
        End Select

        ' The recursive call passes a Sunday, which cannot reach this branch again, so the
        ' recursion stops after one level.
        If Weekday(BaseDate) = vbMonday Then
            If isHolidayCheck(DateAdd(DateInterval.Day, -1, BaseDate)) = True Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' This follows the same rules, in the same order, as isHolidayCheck, but returns the holiday's
    ''' name. A national name wins over a user-defined one on the same day, and a day with neither
    ''' returns "".
    ''' </summary>
    Public Function gstrFncHolidayName(ByVal BaseDate As Date) As String

        ' 機能：　BaseDateが日本の法定休日(国民の休日）ならば該当名称を返却
        ' 引数：　BaseDate（処理日付）
        ' 返却：　該当名称
        ' 備考： 

        Select Case Month(BaseDate)
            Case 1
                '元日
                If DateAndTime.Day(BaseDate) = 1 Then
                    Return "元日"
                End If
                '成人の日
                If Year(BaseDate) < 2000 Then
                    If DateAndTime.Day(BaseDate) = 15 Then
                        Return "成人の日"
                    End If
                Else
                    If WeekOfMonth(BaseDate) = 2 And Weekday(BaseDate) = vbMonday Then
                        Return "成人の日"
                    End If
                End If
            Case 2
                '建国記念日
                If DateAndTime.Day(BaseDate) = 11 Then
                    Return "建国記念の日"
                End If

            Case 3
                '春分の日
                If DateAndTime.Day(BaseDate) = Int(20.8431 + 0.242194 * (Year(BaseDate) - 1980) - Int((Year(BaseDate) - 1980) / 4)) Then
                    Return "春分の日"
                End If

            Case 4
                '昭和の日
                If DateAndTime.Day(BaseDate) = 29 Then
                    Return "昭和の日"
                End If

            Case 5
                '憲法記念日
                If DateAndTime.Day(BaseDate) = 3 Then
                    Return "憲法記念日"
                End If
                'こどもの日
                If DateAndTime.Day(BaseDate) = 5 Then
                    Return "こどもの日"
                End If
                If DateAndTime.Day(BaseDate) = 6 Then
                    If Year(BaseDate) >= 2007 Then
                        If Weekday(BaseDate) = vbTuesday Or Weekday(BaseDate) = vbWednesday Then
                            Return "振替休日"
                        End If
                    End If
                End If
                'みどりの日
                If Year(BaseDate) > 1988 Then
                    If DateAndTime.Day(BaseDate) = 4 Then
                        Return "みどりの日"
                    End If
                End If

            Case 6

            Case 7
                '海の日
                If Year(BaseDate) >= 1996 And Year(BaseDate) <= 2002 Then
                    If DateAndTime.Day(BaseDate) = 20 Then
                        Return "海の日"
                    End If
                ElseIf Year(BaseDate) >= 2003 Then
                    If WeekOfMonth(BaseDate) = 3 And Weekday(BaseDate) = vbMonday Then
                        Return "海の日"
                    End If
                End If

            Case 8

            Case 9
                '敬老の日
                If Year(BaseDate) >= 1966 And Year(BaseDate) <= 2002 Then
                    If DateAndTime.Day(BaseDate) = 15 Then
                        Return "敬老の日"

                    End If

                ElseIf Year(BaseDate) >= 2003 Then
                    If WeekOfMonth(BaseDate) = 3 And Weekday(BaseDate) = vbMonday Then
                        Return "敬老の日"
                    End If
                End If
                '秋分の日
                If DateAndTime.Day(BaseDate) = Int(23.2488 + 0.242194 * (Year(BaseDate) - 1980) - Int((Year(BaseDate) - 1980) / 4)) Then
                    Return "秋分の日"
                End If

            Case 10
                '体育の日
                If Year(BaseDate) >= 1966 And Year(BaseDate) <= 1999 Then
                    If DateAndTime.Day(BaseDate) = 10 Then
                        Return "体育の日"
                    End If
                ElseIf Year(BaseDate) >= 2000 Then
                    If WeekOfMonth(BaseDate) = 2 And Weekday(BaseDate) = vbMonday Then
                        Return "体育の日"
                    End If
                End If

            Case 11
                '文化の日
                If DateAndTime.Day(BaseDate) = 3 Then
                    Return "文化の日"
                End If
                '勤労感謝の日
                If DateAndTime.Day(BaseDate) = 23 Then
                    Return "勤労感謝の日"
                End If

            Case 12
                '天皇誕生日
                If DateAndTime.Day(BaseDate) = 23 Then
                    Return "天皇誕生日"
                End If
        End Select

        '月曜振替休日判定
        If Weekday(BaseDate) = vbMonday Then
            ' isHolidayCheck, not this function, checks the Sunday before, so the Monday is named
            ' "振替休日" whatever the Sunday's own name is.
            If isHolidayCheck(DateAdd(DateInterval.Day, -1, BaseDate)) = True Then
                Return "振替休日"
            End If
        End If

        'カレンダーデータ（ユーザー指定）
        Dim i_0 As Integer
        ' Unlike gbooFncHolidayCheckUser, this matches month and day numbers directly, with no
        ' DateSerial, so a 2/29 entry matches only in leap years. It relies on the three lists in
        ' gtypCommonSetting being parallel.
        For i_0 = 0 To gtypCommonSetting.HolidayMonth.Count - 1
            If gtypCommonSetting.HolidayMonth(i_0) = Month(BaseDate) And gtypCommonSetting.HolidayDay(i_0) = DateAndTime.Day(BaseDate) Then
                Return CStr(gtypCommonSetting.HolidayName(i_0))
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' BaseDate is untyped and converted with CDate. Integer division groups days in sevens: days 1
    ''' to 7 give 1, days 8 to 14 give 2, and day 15 gives 3.
    ''' </summary>
    Private Function WeekOfMonth(ByVal BaseDate) As Integer

        ' 機能：　BaseDateが何週目かを返す
        ' 引数：　BaseDate（処理日付）
        ' 返却：　週index
        ' 備考：

        Return CInt((DateAndTime.Day(CDate(BaseDate)) - 1) \ 7 + 1)

    End Function

End Module
