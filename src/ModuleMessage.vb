Option Strict On
Imports System.Windows.Forms

''' <summary>
''' Because this is a Module, its functions are implicitly Shared and are reached by plain name from
''' elsewhere in the project, with no instance or qualifier.
''' </summary>
Module ModuleMessage

    ''' <summary>
    ''' メッセージを返す.
    ''' </summary>
    Public Function gstrMessage(ByVal Code As String, Optional ByVal arg1 As String = "") As String

        ' Each known code returns three lines joined by vbCrLf: the code in square brackets, the
        ' specific problem, and a fixed closing line saying that this row's registration or change
        ' will be ignored. For example, "W101" gives "[W101]", then the missing-amount line, then
        ' the closing line. The text is returned rather than shown, so the caller decides how and
        ' when to display it.
        Select Case Code

            ' Amount was not entered for the row.
            Case "W101"
                Return "[" & Code & "]" & vbCrLf & _
                       "金額が入力されていません。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Source account and destination account are the same; gobjFncMessage's W127 shows the
            ' same first sentence as a dialog, without the row-ignored line.
            Case "W102"
                Return "[" & Code & "]" & vbCrLf & _
                       "元口座と先口座が同じです。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Date or expense category (and similar fields) must be entered again.
            Case "W111"
                Return "[" & Code & "]" & vbCrLf & _
                       "日付又は費目等を再入力して下さい。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Rate was not entered.
            Case "W132"
                Return "[" & Code & "]" & vbCrLf & _
                       "レートが入力されていません。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            Case "W133"
                Return "[" & Code & "]" & vbCrLf & _
                       "日付を再入力して下さい。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Date duplicates one already present.
            Case "W134"
                Return "[" & Code & "]" & vbCrLf & _
                       "日付が重複しています。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Amount on the destination side was not entered.
            Case "W140"
                Return "[" & Code & "]" & vbCrLf & _
                       "移動先の金額が入力されていません。" & vbCrLf & _
                       "この行の登録･変更は無視されます。"

            ' Unregistered codes come back as one line without the bracketed prefix. For example,
            ' "X1" gives "メッセージID:X1 が登録されていません。", which does not have the three-line shape of the
            ' known codes.
            Case Else
                Return "メッセージID:" & Code & " が登録されていません。"

        End Select

    End Function

    ''' <summary>
    ''' メッセージタイトルを返す.
    ''' </summary>
    Public Function gstrMessageTitle(ByVal Code As String) As String

        ' For example, "I101" gives "I101 - Telroro LifePlus". gobjFncMessage writes the same
        ' suffix inline in every case instead of calling this, so a change to the suffix must be
        ' made in both places.
        Return Code & " - Telroro LifePlus"

    End Function

    ''' <summary>
    ''' メッセージダイアログを表示する.
    ''' </summary>
    Public Function gobjFncMessage(ByVal Code As String, Optional ByVal arg1 As String = "", Optional ByVal arg2 As String = "", Optional ByVal arg3 As String = "") As DialogResult

        ' Each branch shows one modal MessageBox and returns the DialogResult for the button
        ' pressed; the call blocks the calling thread until the box is closed. The title is the
        ' code followed by a fixed suffix, the same string gstrMessageTitle builds. arg1 to arg3
        ' are used only by the codes whose text has {0} or {1} placeholders.
        Select Case Code

            'Information
            Case "I101"
                ' String.Format called with text and no arguments returns the text unchanged while
                ' it holds no braces. A literal { or } added to any of these messages would need
                ' doubling, or the call throws FormatException.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("バックアップ完了しました。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I102"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("復元完了しました。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I103"
                ' arg1 fills {0} as the month inside the column name, so arg1 "4" gives 「4月予算」,
                ' the April budget column. Left at its default of "", the text reads 「月予算」.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("予算設定は「{0}月予算」の列に入力してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I104"
                ' Totals rows cannot take input; I105 below is the same notice for a whole column.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("集計の行には入力できません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I105"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("この列には入力できません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I106"
                ' Data initialisation finished; Q103 is the confirmation asked before it.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("初期化完了しました。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I107"
                ' CSV text output finished, as a plain notice; Q106 reports the same result but
                ' also asks whether to open the file.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("テキスト（ＣＳＶ）ファイル出力完了しました。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)

            Case "I108"
                ' Three lines are built: arg1 alone, then arg2 and arg3 separated by two spaces,
                ' then "自動記入しました。" (auto-filled). For example, arg1 "A", arg2 "B", arg3 "C" give
                ' "A", "B  C" and the closing line. Empty arguments still leave their line breaks,
                ' so the box keeps three lines.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("{0}", arg1) & vbCrLf & _
                                      String.Format("{0}  {1}", arg2, arg3) & vbCrLf & _
                                      "自動記入しました。", _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I109"
                ' The debit date is entered only when auto-entry is set on a credit account. The
                ' double vbCrLf puts a blank line between the two sentences.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("引落日はクレジット口座で自動記入設定している場合のみ入力します。" + vbCrLf + vbCrLf + _
                                                    "クレジット口座で自動記入設定していない場合は入力する必要はありません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I110"
                ' The destination amount is entered only when the two currencies differ; with the
                ' same currency it is not needed.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("先金額は通貨が異なる時のみ入力します。" + vbCrLf + vbCrLf + _
                                                    "通貨が同じ場合は入力する必要はありません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I111"
                ' Contents have changed and the user is asked to search again.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("内容が変更されています。" + vbCrLf + vbCrLf + _
                                                    "再検索して下さい。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)
            Case "I112"
                ' arg1 is shown as the search term that found nothing; for example, arg1 "ABC"
                ' gives "ABC で検索できる情報が見つかりませんでした。".
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("{0} で検索できる情報が見つかりませんでした。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information)

            Case "W101"
            Case "W102"
            Case "W103"
                ' W103 reports an invalid amount.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("金額が正しくありません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' Credit auto-entries may only have their date (payment date) changed. Other fields
            ' must be changed on the income or expense record instead.
            Case "W104"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("クレジットの自動記入は日付(支払日)のみ変更できます。" + vbCrLf + _
                                                    "日付以外を変更したい場合は、収入・支出を変更してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' A credit account cannot be chosen as the debit account.
            Case "W105"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("引落口座にクレジットの口座を指定できません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' An account already used in income, expense or asset-transfer records cannot be
            ' deleted until all of those records are deleted.
            Case "W106"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている口座は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する口座の収入・支出・資産移動のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' W107 to W110 share one pattern for shops, item names, expense categories and
            ' breakdowns. Each one is blocked from deletion while income or expense records use
            ' it; asset transfers are not mentioned for these.
            Case "W107"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されているお店は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除するお店の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W108"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている品名は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する品名の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W109"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている費目は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する費目の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W110"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている内訳は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する内訳の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W111"
            Case "W112"
                ' Debit records that credit auto-entry filled in cannot be deleted directly; the
                ' user is told to delete the income or expense record instead.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("クレジットの自動記入された引落データは削除できません。" + vbCrLf + _
                                                    "収支データの方を削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' W113 reports an invalid date.
            Case "W113"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("日付が正しくありません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' arg1 names the field to enter; for example, arg1 "金額" gives "金額を入力してください。" (please
            ' enter the amount).
            Case "W114"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("{0}を入力してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' arg1 appears twice: first as "not registered", then as "register at least one". For
            ' example, arg1 "口座" yields the account-not-registered line followed by the
            ' register-one-account line.
            Case "W115"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("{0}が登録されていません。", arg1) & vbCrLf & _
                                      String.Format("{0}を１件以上登録してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' The date is already registered.
            Case "W116"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に登録されている日付です。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' A breakdown already used in records cannot move to another expense category. W118 is
            ' the same rule for an item name's category and breakdown.
            Case "W117"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている内訳の費目変更はできません。" + vbCrLf + _
                                                    "変更したい場合は、変更する内訳の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W118"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている品名の費目・内訳変更はできません。" + vbCrLf + _
                                                    "変更したい場合は、変更する品名の収入・支出のデータを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' A month must be specified.
            Case "W119"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("月を指定してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' W120 blocks deleting an account referenced by income/expense auto-entry settings,
            ' and W121 one referenced by asset-transfer auto-entry settings. W122 to W126 and W128
            ' apply the same rule to item names, categories, breakdowns and shops.
            Case "W120"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている口座は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する口座の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W121"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている口座は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する口座の自動記入[資産移動]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W122"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている品名は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する品名の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W123"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている品名の費目・内訳変更はできません。" + vbCrLf + _
                                                    "変更したい場合は、変更する品名の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W124"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている費目は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する費目の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W125"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている内訳は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除する内訳の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W126"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている内訳の費目変更はできません。" + vbCrLf + _
                                                    "変更したい場合は、変更する内訳の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' Source and destination accounts are the same, shown as a dialog rather than as
            ' returned row text.
            Case "W127"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("元口座と先口座が同じです。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            Case "W128"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されているお店は削除できません。" + vbCrLf + _
                                                    "削除したい場合は、削除するお店の自動記入[収入・支出]データを全て削除してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            ' The "(その他)" (Other) entry cannot be changed; W130 below blocks deleting it.
            Case "W129"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("(その他)の変更はできません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            Case "W130"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("(その他)の削除はできません。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            Case "W132"
            Case "W133"
            Case "W134"
            Case "W135"
                ' A debit account in a different currency cannot be chosen; the user must pick one
                ' with the same currency.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("通貨が異なる引落口座は指定できません。" + vbCrLf + _
                                                    "通貨が同じ引落口座を選択してください。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' arg1 names the side whose amount is missing; for example, arg1 "移動先" gives
            ' "移動先の金額が入力されていません。".
            Case "W136"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("{0}の金額が入力されていません。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' The + operator joins both sentences before String.Format runs, so the whole text is
            ' the format string and {0} takes arg1, the account attribute that cannot change, such
            ' as its currency.
            Case "W137"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に記入されている口座の{0}は変更できません。" + vbCrLf + vbCrLf + _
                                                    "変更したい場合は、変更する口座の収入・支出・資産移動のデータを全て削除してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' W138 and W139 differ only in which auto-entry data must be removed first:
            ' income/expense for W138, asset transfer for W139.
            Case "W138"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている口座の{0}は変更できません。" + vbCrLf + vbCrLf + _
                                                    "変更したい場合は、変更する口座の自動記入[収入・支出]データを全て削除してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            Case "W139"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("自動記入で登録されている口座の{0}は変更できません。" + vbCrLf + vbCrLf + _
                                                    "変更したい場合は、変更する口座の自動記入[資産移動]データを全て削除してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            Case "W140"
            Case "W141"
                ' arg1, set between blank lines, is shown as the file that could not be opened,
                ' followed by advice to open it manually from a program.
                Return System.Windows.Forms.MessageBox.Show( _
                                        String.Format("このファイルを開けません" + vbCrLf + vbCrLf + _
                                                      "{0}" + vbCrLf + vbCrLf + _
                                                      "手動でプログラムから開いてください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' A household book with the same name already exists.
            Case "W142"
                Return System.Windows.Forms.MessageBox.Show( _
                                        String.Format("同じ名前の家計簿が存在しています。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' arg1 is the action word that comes before "する", so arg1 "削除" asks the user to select
            ' the household book to delete.
            Case "W143"
                Return System.Windows.Forms.MessageBox.Show( _
                                        String.Format("{0}する家計簿を選択してください。", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
            ' The household book name contains characters that cannot be used.
            Case "W144"
                Return System.Windows.Forms.MessageBox.Show( _
                                        String.Format("家計簿名に使用できない文字が含まれています。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)

            'Error
            Case "E101"
                ' Backup did not finish normally.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("バックアップが正常に完了できませんでした。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)

            ' The text says the application will now exit, but this branch only shows the dialog;
            ' ending the application is left to whoever called it.
            Case "E102"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("復元が正常に完了できませんでした。" + vbCrLf + _
                                                    "アプリケーションを終了します。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)

            ' arg1 is appended in square brackets as detail, so arg1 "X" ends the text with "[X]".
            ' The text announces a forced exit, which this function does not perform itself.
            Case "E901"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("データが正常に取得できませんでした強制終了します。[{0}]", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)

            ' Update failure, with arg1 in brackets like E901.
            Case "E902"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("データが正常に更新できませんでした。[{0}]", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)

            ' Read failure without the forced-exit wording that E901 has.
            Case "E903"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("データが正常に取得できませんでした。[{0}]", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)
            ' Shown when the application is already running.
            Case "E904"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("既に起動されています。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)
            ' CSV text output failed; it pairs with the I107 success notice.
            Case "E905"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("テキスト（ＣＳＶ）ファイル出力に失敗しました。"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error)

            'Question
            Case "Q101"
                ' Button2 (No) is the default, so pressing Enter declines the deletion; a caller
                ' must compare the result with DialogResult.Yes before acting.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("削除してもよろしいですか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)
            ' Restore discards all current data, so No is again the default button.
            Case "Q102"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("復元を行うと現在のデータは全て破棄されます。" + vbCrLf + _
                                                    "復元開始してよろしいですか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)
            ' String.Format closes after the second sentence, and the backup recommendation is
            ' joined outside it with +, so braces in that last part would not be parsed as
            ' placeholders.
            Case "Q103"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("データの初期化を行うと現在のデータは全て破棄されます。" + vbCrLf + _
                                                    "データの初期化してよろしいですか？") + vbCrLf + vbCrLf + _
                                                    "※初期化の前にバックアップしていただくことをお勧めします。", _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)

            ' Unlike the destructive questions, Q104 and Q105 default to Button1 (Yes), so
            ' pressing Enter accepts a zero amount or a next date on or before today.
            Case "Q104"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("金額が０円で入力されていますがよろしいですか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1)
            Case "Q105"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("次回日付が今日以前の日付で入力されていますがよろしいですか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1)
            ' Same CSV success text as I107, but as a Yes/No question asking whether to open the
            ' file, with No as the default.
            Case "Q106"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("テキスト（ＣＳＶ）ファイル出力完了しました。" + vbCrLf + _
                                                    "ファイルを開きますか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)
            ' arg1 is wrapped in single quotes as the item to move to the Recycle Bin; for
            ' example, arg1 "A" gives "'A'をゴミ箱へ移しますか？".
            Case "Q107"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("'{0}'をゴミ箱へ移しますか？", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)

            ' arg1, in single quotes, names whose data a restore would discard; the whole joined
            ' text is the format string.
            Case "Q108"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("復元を行うと'{0}'のデータは全て破棄されます。" + vbCrLf + vbCrLf + _
                                                    "復元開始してよろしいですか？", arg1), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)
            ' Asks whether to clear the asset filter and then select.
            Case "Q109"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("資産の絞込みを解除して選択しますか？"), _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)

            ' Asks before starting the household data upgrade; the note that it may take several
            ' minutes is joined outside String.Format, as in Q103.
            Case "Q110"
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("家計簿データのバージョンアップを開始してよろしいですか？") + vbCrLf + vbCrLf + _
                                                    "※バージョンアップには数分かかる場合があります。", _
                                      Code & " - Telroro LifePlus", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button2)

            'Error
            Case Else
                ' The title uses "E999" in place of the code, so the unknown code appears only in
                ' the body; for example, "Z1" gives the title "E999" plus the suffix and the body
                ' "メッセージID:Z1 が登録されていません。". This box has no icon and only OK.
                Return System.Windows.Forms.MessageBox.Show( _
                                      String.Format("メッセージID:{0} が登録されていません。", Code), _
                                      "E999" & " - Telroro LifePlus", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.None)

        End Select

    End Function


End Module
