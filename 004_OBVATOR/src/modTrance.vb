''' <summary>
''' Supplies the user-facing text for the error, balance, quick-charge and charge screens. Each of
''' the four functions maps an integer key to one fixed message. The language comes from the shared
''' global gLKind, which is read on every call and never cached, so switching it takes effect on the
''' next lookup. The values "zh-CHS", "zh-CHT" and "ar" each have their own branch, and any other
''' value, including an empty or unset one, falls through to the English text. A key with no Case
''' falls off the end of the Select, so the function returns Nothing, the default value for a
''' String.
''' </summary>
Module modTrance
    ''' <summary>
    ''' 错误提示
    ''' </summary>
    Public Function tError(ByVal intKind As Integer) As String
        ' The key is matched exactly against the listed Case values, so only 1 through 5 return
        ' text and every other integer returns Nothing. The language check sits inside each Case,
        ' so adding a language means adding a branch to every Case, not one switch.
        Select Case intKind
            ' Key 1 ends with a label and colon so that a number appended after it reads on:
            ' concatenating tError(1) with 5 in English gives "Error!Number:5".
            Case 1
                ' The comparison is a plain String equality test on the exact culture-style tag,
                ' so any other spelling falls through to the English Else branch.
                If gLKind = "zh-CHS" Then
                    Return "发生错误！错误号："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Error!Number:"
                End If
            ' Keys 1, 2 and 3 are fragments that each end in a label with a colon, so a caller can
            ' chain them as label, value, label, value. In English, 1 then 42 then 2 then "db"
            ' gives "Error!Number:42;Source:db". The leading separator on keys 2 and 3 means they
            ' read correctly only after something else, not at the start of a string.
            Case 2
                If gLKind = "zh-CHS" Then
                    Return "；错误源："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return ";Source:"
                End If
            ' Keys 2 and 3 start with a full-width semicolon in Chinese and an ASCII semicolon in
            ' English, so the separator changes with the language.
            Case 3
                If gLKind = "zh-CHS" Then
                    Return "；错误描述："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return ";Describe:"
                End If
            ' Key 4 is a complete sentence, unlike the fragments above, and can stand on its own
            ' after the chained error details.
            Case 4
                If gLKind = "zh-CHS" Then
                    Return "请记录错误信息，并与管理员联系。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Record the wrong message and contact with administrator."
                End If
            ' Key 5 is a short title rather than a message body.
            Case 5
                If gLKind = "zh-CHS" Then
                    Return "系统提示"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "system prompt"
                End If
        End Select
    End Function

    ''' <summary>
    ''' 余额
    ''' </summary>
    Public Function tSuperabundance(ByVal intKind As Integer) As String
        ' Covers the deposit and withdrawal screen for a balance account; keys 1 to 12 are all
        ' defined with no gaps, and anything else returns Nothing.
        Select Case intKind
            ' Keys 1 to 3 are short labels (total, deposit, withdraw), while keys 4 onward are
            ' full sentences that carry their own ending punctuation.
            Case 1
                If gLKind = "zh-CHS" Then
                    Return "总计"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "sum total"
                End If
            Case 2
                If gLKind = "zh-CHS" Then
                    Return "续存"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Deposit"
                End If
            Case 3
                If gLKind = "zh-CHS" Then
                    Return "支取"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Withdrawals"
                End If
            ' Keys 4 and 6 both report a duplicate record: 4 for more than one balance account and
            ' 6 for more than one patient. Their English texts share the same wording apart from
            ' that noun.
            Case 4
                If gLKind = "zh-CHS" Then
                    Return "存款帐户不唯一，请和管理员联系！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is more than one balance with the same data,please contact with administrator."
                End If
            ' Key 5 is the insufficient-funds text. This module only returns the wording; the
            ' balance comparison that decides when to show it is not made here.
            Case 5
                If gLKind = "zh-CHS" Then
                    Return "金额不足，请重新输入！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is not enough money in the balance, please input again."
                End If
            Case 6
                If gLKind = "zh-CHS" Then
                    Return "客户信息不唯一，请和管理员联系！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is more than one patient with the same data,please contact with administrator."
                End If
            ' Keys 7 to 9 belong to the withdrawal flow: success, an invalid amount and a missing
            ' amount.
            Case 7
                If gLKind = "zh-CHS" Then
                    Return "取款成功！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Withdrawal success."
                End If
            Case 8
                If gLKind = "zh-CHS" Then
                    Return "取款金额输入有误！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Withdrawal Number error."
                End If
            Case 9
                If gLKind = "zh-CHS" Then
                    Return "请输入取款金额！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input Withdrawal Number."
                End If
            ' Keys 10 to 12 repeat the withdrawal trio for deposits in the same order (success,
            ' invalid amount, missing amount), so key 10 lines up with 7, 11 with 8 and 12 with 9.
            Case 10
                If gLKind = "zh-CHS" Then
                    Return "存款成功！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Deposit success."
                End If
            Case 11
                If gLKind = "zh-CHS" Then
                    Return "存款金额输入有误！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Deposit Number error."
                End If
            Case 12
                If gLKind = "zh-CHS" Then
                    Return "请输入存款金额！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "please input Deposit Number."
                End If
        End Select
    End Function

    ''' <summary>
    ''' 快捷收费
    ''' </summary>
    Public Function tQuickcharge(ByVal intKind As Integer) As String
        ' Holds the quick-charge screen texts for keys 1 to 15 with no gaps; any other key returns
        ' Nothing.
        Select Case intKind
            ' Key 1 is a generic data-problem message, separate from the error-detail fragments
            ' returned by tError.
            Case 1
                If gLKind = "zh-CHS" Then
                    Return "数据异常，请和管理员联系。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Data error,please contact the administrator."
                End If
            ' Keys 2 to 6 are fee-category names, one word each in English, which makes them
            ' usable as short labels.
            Case 2
                If gLKind = "zh-CHS" Then
                    Return "检查费"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Checkup"
                End If
            Case 3
                If gLKind = "zh-CHS" Then
                    Return "镶牙费"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Prosthodontics"
                End If
            Case 4
                If gLKind = "zh-CHS" Then
                    Return "放射费"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "X-Ray"
                End If
            Case 5
                If gLKind = "zh-CHS" Then
                    Return "正畸费"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Orthodontic"
                End If
            Case 6
                If gLKind = "zh-CHS" Then
                    Return "药费"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    ' In English this category reads "Other", while the Chinese text names a
                    ' specific fee, so the two languages do not label this category the same way.
                    Return "Other"
                End If
            ' Key 7 covers change that is larger than the money received; it is a complete
            ' sentence, so nothing needs to be appended.
            Case 7
                If gLKind = "zh-CHS" Then
                    Return "找还金额大于实收金额，收费无法完成。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Charged amount is higher than money received,can't operate in this situation"
                End If
            ' Keys 8 to 10 each name one amount field (change, received, total) and ask for it to
            ' be entered again; key 11 asks for an amount at all.
            Case 8
                If gLKind = "zh-CHS" Then
                    Return "请找还金额数量有误，请重新输入。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Charge money error,please input again."
                End If
            Case 9
                If gLKind = "zh-CHS" Then
                    Return "请实收金额数量有误，请重新输入。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Actual received money error,please input again."
                End If
            Case 10
                If gLKind = "zh-CHS" Then
                    Return "请总计金额数量有误，请重新输入。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Total amount money error,please input again."
                End If
            Case 11
                If gLKind = "zh-CHS" Then
                    Return "请输入金额数量。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input money amount."
                End If
            ' Keys 12 and 13 are prompts for the two patient fields, name and ID.
            Case 12
                If gLKind = "zh-CHS" Then
                    Return "请输入病人姓名。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input the patient name."
                End If
            Case 13
                If gLKind = "zh-CHS" Then
                    Return "请输入病人ID。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input the patient ID."
                End If
            ' Keys 14 and 15 describe the remarks field: that it is printed, and that saving it
            ' keeps the text for the next session. The saving itself is not done in this module.
            Case 14
                If gLKind = "zh-CHS" Then
                    Return "在此输入备注内容可以打印出来。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "The content of Remarks can be print out."
                End If
            Case 15
                If gLKind = "zh-CHS" Then
                    Return "保存本次备注，下次打开时您可以不用输入。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Save the remarks,you can use the content in the next time."
                End If
        End Select
    End Function

    ''' <summary>
    ''' Serves the main charge screen. Its keys run 1 to 28 and 31 to 42, so 29, 30 and anything
    ''' outside those ranges return Nothing.
    ''' </summary>
    Public Function tCharge(ByVal intKind As Integer) As String
        ' With 40 keys this is the largest table. Several entries are fragments meant to surround
        ' a runtime value, and others are grid column headers.
        Select Case intKind
            Case 1
                If gLKind = "zh-CHS" Then
                    Return "当前病人没有余款帐户！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is no balance for this patient!"
                End If
            Case 2
                If gLKind = "zh-CHS" Then
                    Return "当前病人没有可用的帐户余额！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is no money in the balance for this patient!"
                End If
            ' Key 3 ends with a colon so the available amount can follow it. For example, key 3,
            ' then 120, then key 10 gives "The money in the balance is :120RMB" in English,
            ' because key 10 has no leading space.
            Case 3
                If gLKind = "zh-CHS" Then
                    Return "当前病人余款帐户中可用金额为："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "The money in the balance is :"
                End If
            ' Keys 4 and 11 only describe what the charge button does with the balance account;
            ' the balance logic itself is not in this module.
            Case 4
                If gLKind = "zh-CHS" Then
                    Return "点击‘收费’按钮时，会自动使用余款帐户。"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "when you operate,it will use the balance automatic."
                End If
            ' Key 5 is the one database-connection message in the table, separate from the generic
            ' data error in tQuickcharge.
            Case 5
                If gLKind = "zh-CHS" Then
                    Return "数据库连接错误"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Database Connection error."
                End If
            ' Keys 6 and 7 wrap the amount deposited and the new balance. Their English texts end
            ' in a trailing space, so a number can be appended directly: key 6 plus "30" gives
            ' "This time,The Num deposit into balance is 30".
            Case 6
                If gLKind = "zh-CHS" Then
                    Return "本次交易存入余款帐户"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "This time,The Num deposit into balance is "
                End If
            Case 7
                If gLKind = "zh-CHS" Then
                    Return "存入后帐户余额为："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "After the deposit , the total is "
                End If
            ' Keys 8 and 9 mirror keys 6 and 7 for a payment taken from the balance. They take the
            ' same trailing-space-then-number form in English and end with a full-width colon in
            ' Chinese.
            Case 8
                If gLKind = "zh-CHS" Then
                    Return "本次交易从余款帐户中支取："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "This time,the payment from this balance is "
                End If
            Case 9
                If gLKind = "zh-CHS" Then
                    Return "支取后帐户中剩余："
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "after the payment,will remain "
                End If
            ' Key 10 is a bare currency unit with no leading space. A caller that appends it
            ' straight after a number gets "50RMB" in English, not "50 RMB".
            Case 10
                If gLKind = "zh-CHS" Then
                    Return "元"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "RMB"
                End If
            ' The English text starts with a space, unlike most keys, so it can be appended
            ' straight after a preceding sentence.
            Case 11
                If gLKind = "zh-CHS" Then
                    Return "点击‘收费’按钮时，找还金额会自动存入余款帐户！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return " when you Click 'Save' button, the change money will be automatically credited to balance at the same time."
                End If
            ' Keys 12 and 13 split the preferential-price check into an invalid value and a
            ' missing value, the same split used for amounts in tSuperabundance.
            Case 12
                If gLKind = "zh-CHS" Then
                    Return "请输入正确的优惠价格！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please correct Preferential Price!"
                End If
            Case 13
                If gLKind = "zh-CHS" Then
                    Return "请输入优惠价格"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input Preferential Price"
                End If
            ' Key 14 asks the user to select a row before editing.
            Case 14
                If gLKind = "zh-CHS" Then
                    Return "请选择要修改的记录"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please choose the record which you want to modify."
                End If
            ' Keys 15 and 16 form the two halves of one confirmation question around a patient
            ' name. In English, key 15, then "Li", then key 16 gives "Do you want to Del the
            ' Recipe of Li?". Key 16 carries the closing question mark, so calling either key
            ' alone gives an incomplete sentence.
            Case 15
                If gLKind = "zh-CHS" Then
                    Return "您是否要删除病人"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Do you want to Del the Recipe of "
                End If
            Case 16
                If gLKind = "zh-CHS" Then
                    Return "的处方单？"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "?"
                End If
            ' Key 17 is shown when there is nothing to charge.
            Case 17
                If gLKind = "zh-CHS" Then
                    Return "没有需要付费的单据！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "There is not any Bill for charge."
                End If
            ' Key 18 covers an invalid received amount and key 38 a missing one, so the invalid
            ' and missing cases for this field are far apart in the numbering.
            Case 18
                If gLKind = "zh-CHS" Then
                    Return "实收金额输入有误，请重新输入！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Amount-to-Pay  Error, please input again."
                End If
            ' Keys 19 and 42 are the two outcomes of a charge, success and failure, and key 20 is
            ' the follow-up question about printing.
            Case 19
                If gLKind = "zh-CHS" Then
                    Return "收费成功！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "charge Completed"
                End If
            Case 20
                If gLKind = "zh-CHS" Then
                    Return "是否打印收费单？"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Whether or not print bills?"
                End If
            ' Keys 21 to 28 read as column headers for the charge item list: item name, type,
            ' unit, unit price, quantity, subtotal, preferential price and discount.
            Case 21
                If gLKind = "zh-CHS" Then
                    Return "收费项目名称"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Charge Items"
                End If
            Case 22
                If gLKind = "zh-CHS" Then
                    Return "收费类型"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Type"
                End If
            Case 23
                If gLKind = "zh-CHS" Then
                    Return "单位"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Unit"
                End If
            Case 24
                If gLKind = "zh-CHS" Then
                    Return "单价"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Price"
                End If
            Case 25
                If gLKind = "zh-CHS" Then
                    Return "数量"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Num"
                End If
            ' Keys 26 and 34 return the same English text, "Sum", while their Chinese texts differ
            ' (a line subtotal versus a total price). In English only the key tells them apart.
            Case 26
                If gLKind = "zh-CHS" Then
                    Return "小计"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Sum"
                End If
            Case 27
                If gLKind = "zh-CHS" Then
                    Return "优惠价"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Pref-price"
                End If
            ' In English key 28 is just the percent sign, while the Chinese text is the word for
            ' discount, so the header width differs a lot between the two languages.
            Case 28
                If gLKind = "zh-CHS" Then
                    Return "折扣"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "%"
                End If
            ' Keys 31 to 36 read as headers for a bill list: name, doctor, date, total, prepaid
            ' and unpaid. Key 37 then asks the user to pick one unpaid bill from that list.
            Case 31
                If gLKind = "zh-CHS" Then
                    Return "姓名"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Name"
                End If
            Case 32
                If gLKind = "zh-CHS" Then
                    Return "医生"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Doctor"
                End If
            Case 33
                If gLKind = "zh-CHS" Then
                    Return "日期"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Date"
                End If
            Case 34
                If gLKind = "zh-CHS" Then
                    Return "总价"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Sum"
                End If
            ' Keys 35 and 36 are abbreviated in English ("Pre", "Unpaid"), which keeps these
            ' headers short.
            Case 35
                If gLKind = "zh-CHS" Then
                    Return "预付"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Pre"
                End If
            Case 36
                If gLKind = "zh-CHS" Then
                    Return "未付"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Unpaid"
                End If
            Case 37
                If gLKind = "zh-CHS" Then
                    Return "请选择一条未付款项！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please choose one of unpaid bills."
                End If
            Case 38
                If gLKind = "zh-CHS" Then
                    Return "请输入实收金额！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input Received Money"
                End If
            ' Keys 39 and 40 report that the bill number or payment mode is too long. The Chinese
            ' text states the limit as 25 Chinese characters or 50 characters, while the English
            ' text gives no limit. The length check itself is not made in this module.
            Case 39
                If gLKind = "zh-CHS" Then
                    Return "收费单号最多可以输入25个汉字或者50个字符，请重新输入！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "The Bill NO.is out of range,please input again."
                End If
            Case 40
                If gLKind = "zh-CHS" Then
                    Return "付款方式最多可以输入25个汉字或者50个字符，请重新输入！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "The Payment-mode is out of range,please input again."
                End If
            ' Key 41 ends with a colon because it is a prompt label for the discount ratio that
            ' follows it.
            Case 41
                If gLKind = "zh-CHS" Then
                    Return "请输入优惠比例:"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "Please input the Discount:"
                End If
            ' Key 42 is the last defined key; any larger key falls off the Select and returns
            ' Nothing.
            Case 42
                If gLKind = "zh-CHS" Then
                    Return "收费失败！"
                ElseIf gLKind = "zh-CHT" Then
                    Return ""
                ElseIf gLKind = "ar" Then
                    Return ""
                Else
                    Return "charge failed"
                End If
        End Select
    End Function
End Module
