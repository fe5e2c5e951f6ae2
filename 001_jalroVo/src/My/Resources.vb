' The strings of the resource file that the given code reads (there is no .resx in the tree). Their values
' are not in the tree either, so they stay empty; the two fonts are the generic sans-serif family.
Namespace My.Resources
    ''' <summary>
    ''' Members of a module are promoted to the enclosing namespace, so callers can write
    ''' My.Resources.AppTitle or My.Resources.Font without naming this module. Every constant below
    ''' takes the String type of its literal, and Friend keeps all of them visible only inside this
    ''' assembly.
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' ReadOnly lets this field be assigned only by its initializer, which runs before the
        ''' module's members are first used; other code can read the family but cannot replace it.
        ''' </summary>
        Friend ReadOnly Font As Drawing.FontFamily = Drawing.FontFamily.GenericSansSerif
        ''' <summary>
        ''' Const values are compiled into each place that reads them, so a new text for any of
        ''' these names reaches that code only when it is rebuilt.
        ''' </summary>
        Friend Const ali = "", alj = "", alk = "", all = "", alm = "", AmountFormat = "", AppTitle = "", as101 = "", as170 = "", as177 = "", as178 = ""
        Friend Const as2004 = "", as2058 = "", as2059 = "", as2071 = "", as231 = "", as284 = "", as290 = "", as296 = "", as301 = "", as309 = ""
        Friend Const as378 = "", as386 = "", as393 = "", as395 = "", as399 = "", as402 = "", as404 = "", as405 = "", as406 = "", as407 = "", as408 = ""
        Friend Const as411 = "", as418 = "", as424 = "", as428 = "", as433 = "", as434 = "", as44 = "", as458 = "", as459 = "", as46 = "", as467 = ""
        Friend Const as56 = "", as57 = "", as58 = "", as62 = "", as64 = "", as700 = "", as71 = "", as76 = "", ay = "", bk = "", caf = "", cah = ""
        Friend Const cai = "", caj = "", cak = "", cal = "", cam = "", DateFormat = "", DateTimeFormat = "", discount = "", e = "", e07 = "", e08 = ""
        Friend Const e09 = "", Err_UIButtonsError = "", ErrorCaption = "", f08 = "", f09 = "", fjo = "", i = "", nil = "", opk = "", opq = "", opr = ""
        Friend Const ops = "", opt = "", opu = "", opv = "", overcharge = "", pcn = "", pjm = "", SaleLineColumn12 = "", SaleLineColumn4 = "", SaleLineColumn7 = ""
        Friend Const SaleLineExtraColumn = "", SQLStmt_SELECTDBCity1 = "", SQLStmt_SELECTDBCity2 = "", SQLStmt_SELECTDBProv1 = "", SQLStmt_SELECTDBProv2 = ""
        Friend Const SQLStmt_SELECTTopCat = "", STR_ButtonColor = "", STR_Cell = "", STR_CellID = "", STR_CellName = "", STR_City = "", STR_DBID = ""
        Friend Const STR_ProvinceName = ""
    End Module
    ''' <summary>
    ''' Resource is a second module in the same namespace, so its members are also reachable as
    ''' My.Resources.X; a name declared in both modules would make such an unqualified reference
    ''' ambiguous.
    ''' </summary>
    Friend Module Resource
        Friend Const bj8_MINI_FOODCOURT_DEBIT = "", bj_MINI_FOODCOURT_DEBIT = "", bm_tillCd = "", bx_INSERT_INTO_cashBalItems = "", cd77 = "", ce12_Error = ""
        Friend Const cg = "", cm_CASHIN = "", cn_RETURN_CASH_IN = "", cp_Closing_Parenthesis = "", cp_Comma1 = "", cp_Comma3 = "", cp_Comma5 = ""
        Friend Const cp_Comma7 = "", cp_Comma9 = "", cp_Single_Quote = "", cw_CASHOUT = "", cy_No_Decimal = "", cz_DateTime = "", da2_DateTimeSeconds = ""
        Friend Const da_REVERSAL_OF_SALES = "", db_TwoDecimalPlaces = "", dp31_FROM_FT_DEBIT = "", dq_CASHOUT = "", dv_REVERSED_TRANSACTION = ""
        Friend Const dw_DEPOSIT = "", dx_CASH_REFUND = "", dz_TO_FT_CREDIT = "", ea1_CASH_SALES = "", ea4_VALUES_ = "", eb6_SELECT_Amt_FROM_floatBal = ""
        Friend Const eb7_AND_Name_ = "", eb8_INSERT_INTO_floatBalItems = "", eb9_VerCol = "", ec29_VerCol = "", ec83_AddNewCashBalItem = "", ec84_AddNewCashBalItem = ""
        Friend Const ee_FROM_FLOAT_TILL = "", ef__NewAmt = "", eg11 = "", eg_TILL_MANAGER_AREA = "", eh__CurAmt = "", eq_PAYMENT_TOP_UP = "", eu_SERVICE_FROM_FLOAT = ""
        Friend Const ez_TO_PETTY_CASH = ""
    End Module
    Friend Module Language
        ''' <summary>
        ''' GenericFontFamily is initialized from the same generic sans-serif family as
        ''' Resources.Font, so code using either field gets that family.
        ''' </summary>
        Friend ReadOnly GenericFontFamily As Drawing.FontFamily = Drawing.FontFamily.GenericSansSerif
    End Module
End Namespace
