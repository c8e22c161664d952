Partial Module ModuleModelSelect

    '////////////////////////////////////////////////
    '// 【SELECT】自動入力(移動)関連テーブル構造体
    '// AグループIN専用
    '////////////////////////////////////////////////
    Public Structure TypeM_SelectTrnAutoInputMove_List
        ''' <summary>
        ''' The ArrayList fields below start as Nothing in a new value of this structure and must be
        ''' created before use. Copying the structure copies only the list references, so both
        ''' copies then share and change the same lists.
        ''' </summary>
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public AutoInputMoveId As ArrayList '自動入力(移動)ID 
        ''' <summary>
        ''' Every list is one column. The item at the same index in each list belongs to the same
        ''' row, so rows must be added to all lists together to keep their lengths equal.
        ''' </summary>
        Public NextDate As ArrayList '次回予定日
        Public AmountFrom As ArrayList '金額(FROM)
        Public AmountTo As ArrayList '金額(TO)
        Public Quantity As ArrayList '数量
        Public Price As ArrayList '単価
        Public Comment As ArrayList 'コメント
        Public AccountIdFrom As ArrayList '口座ID(FROM)
        Public AccountIdTo As ArrayList '口座ID(TO)
        Public CycleKbn As ArrayList '周期区分
        Public HolidayKbn As ArrayList '休日区分
        Public Month1 As ArrayList '1月
        Public Month2 As ArrayList '2月
        Public Month3 As ArrayList '3月
        Public Month4 As ArrayList '4月
        Public Month5 As ArrayList '5月
        Public Month6 As ArrayList '6月
        Public Month7 As ArrayList '7月
        Public Month8 As ArrayList '8月
        Public Month9 As ArrayList '9月
        Public Month10 As ArrayList '10月
        Public Month11 As ArrayList '11月
        Public Month12 As ArrayList '12月
        Public ShowOrder As ArrayList '表示順

    End Structure

    '//////////////////////////////////////////////
    '// 【SELECT】現在残高(自動入力)関連テーブル構造体
    '//
    '//////////////////////////////////////////////
    Public Structure TypeM_SelectTrnAutoInput_List
        ''' <summary>
        ''' As in the move structure, the ArrayList fields start as Nothing, are shared between
        ''' copies, and each holds one column with rows matched by index.
        ''' </summary>
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public AutoInputId As ArrayList '自動入力ID
        Public NextDate As ArrayList '次回予定日 
        Public Item1Id As ArrayList '勘定科目1ID
        Public Item2Id As ArrayList '勘定科目2ID
        Public GoodsId As ArrayList '商品ID
        Public ShopId As ArrayList '収支先ID
        Public Amount As ArrayList '金額
        Public Quantity As ArrayList '数量
        Public Price As ArrayList '単価
        Public Comment As ArrayList 'コメント
        Public AccountIdFrom As ArrayList '口座ID(FROM)
        Public AccountIdTo As ArrayList '口座ID(TO)
        Public CycleKbn As ArrayList '周期区分
        Public HolidayKbn As ArrayList '休日区分
        Public Month1 As ArrayList '1月
        Public Month2 As ArrayList '2月
        Public Month3 As ArrayList '3月
        Public Month4 As ArrayList '4月
        Public Month5 As ArrayList '5月
        Public Month6 As ArrayList '6月
        Public Month7 As ArrayList '7月
        Public Month8 As ArrayList '8月
        Public Month9 As ArrayList '9月
        Public Month10 As ArrayList '10月
        Public Month11 As ArrayList '11月
        Public Month12 As ArrayList '12月
        Public ShowOrder As ArrayList '表示順

    End Structure

    '///////////////////////////////////////////////////
    '// 【SELECT】出納帳(収支)関連テーブル構造体
    '//
    '///////////////////////////////////////////////////
    Public Structure TypeM_SelectTrnBalance
        ''' <summary>
        ''' Unset Date fields hold Date.MinValue and unset Decimal fields hold 0, so the fields
        ''' alone cannot tell an unfilled value from a zero amount.
        ''' </summary>
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public Id As Integer 'ID
        Public BalanceDate As Date '収支日
        Public BalanceKbn As Integer '収支区分
        Public Item1ID As Integer '勘定科目1ID
        Public Item2ID As Integer '勘定科目2ID
        Public GoodsID As Integer '商品ID
        Public ShopID As Integer '収支先ID
        Public Amount As Decimal '金額
        Public Quantity As Decimal '数量
        Public Price As Decimal '単価
        Public AccountIDFrom As Integer '口座ID(FROM)
        Public AccountIDTo As Integer '口座ID(TO)
        Public AutoInput As Integer '自動入力
        Public LinkID As Integer 'リンクID
        Public DebitDate As Date '引落予定日
        Public Comment As String 'コメント
        '-----------------------

    End Structure

    ''' <summary>
    ''' Same fields as TypeM_SelectTrnBalance, but a separate type. A value of one cannot be
    ''' assigned to the other, so fields must be copied one by one.
    ''' </summary>
    Public Structure TypeM_SelectTrnBalance_BaseLinkID
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public Id As Integer 'ID
        Public BalanceDate As Date '収支日
        Public BalanceKbn As Integer '収支区分
        Public Item1ID As Integer '勘定科目1ID
        Public Item2ID As Integer '勘定科目2ID
        Public GoodsID As Integer '商品ID
        Public ShopID As Integer '収支先ID
        Public Amount As Decimal '金額
        Public Quantity As Decimal '数量
        Public Price As Decimal '単価
        Public AccountIDFrom As Integer '口座ID(FROM)
        Public AccountIDTo As Integer '口座ID(TO)
        Public AutoInput As Integer '自動入力
        Public LinkID As Integer 'リンクID
        Public DebitDate As Date '引落予定日
        Public Comment As String 'コメント
        '-----------------------

    End Structure

    '//////////////////////////////////////////////////
    '// 【SELECT】予算実績(予算)関連テーブル構造体
    '//
    '////////////////////////////////////////////////////
    Public Structure TypeM_SelectTrnBudget
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public Year As Integer '年
        Public Month As Integer '月
        Public Item1Id As Integer '勘定科目1ID
        Public Amount As Decimal '金額


    End Structure

    '//////////////////////////////////////////////////
    '// 【SELECT】カレンダー関連テーブル構造体
    '// 
    '//////////////////////////////////////////////////
    Public Structure TypeM_SelectTrnCalendar
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public Id As Integer 'ID
        Public ScDate As Date '予定日
        Public Comment As String 'コメント

    End Structure

    '//////////////////////////////////////////////////
    '// 【SELECT】カレンダー関連テーブル構造体
    '// 
    '//////////////////////////////////////////////////
    Public Structure TypeM_SelectTrnCalendar_ScDate
        ''' <summary>
        ''' Same fields as TypeM_SelectTrnCalendar, but a separate type that cannot be assigned to
        ''' it directly.
        ''' </summary>
        Public Status As Integer 'ステータス

        '-- 関連テーブルデータ
        Public Id As Integer 'ID
        Public ScDate As Date '予定日
        Public Comment As String 'コメント

    End Structure

    '///////////////////////////////////////////////////////////
    '// 【SELECT】Currency 関連テーブル構造体
    '// 次の数種のSELECT(1件取得(ID),１件取得(ID+日付),１件のみの取得(ID+日付))に使用
    Public Structure TypeM_SelectTrnCurrency
        Public Status As Integer 'ステータス
        Public CurrencyId As Integer
        Public ApplicationDate As Date '適用日付
        ''' <summary>
        ''' Decimal keeps the rate's decimal digits exactly, without binary rounding.
        ''' </summary>
        Public Rate As Decimal
    End Structure

    '///////////////////////////////////////////////////////////
    '// 【SELECT】Currency 関連テーブル構造体
    '// SELECT Currencyによる(適用日付,レート)のリスト作成に使用
    Public Structure TypeM_SelectTrnCurrency_List_CurrencyId
        ''' <summary>
        ''' The three lists are parallel columns with one entry per row at the same index. They
        ''' start as Nothing and are shared by copies of the structure.
        ''' </summary>
        Public Status As Integer 'ステータス
        Public CurrencyId As ArrayList '通貨ID
        Public ApplicationDate As ArrayList '適用日付
        Public Rate As ArrayList 'レート
    End Structure


    '///////////////////////////////////////////////////////////
    '// 【SELECT】Currency 関連テーブル構造体
    Public Structure TypeM_SelectTrnCurrency_Rate
        Public Status As Integer 'ステータス
        Public CurrencyId As Integer
        Public Rate As Decimal
    End Structure


End Module
