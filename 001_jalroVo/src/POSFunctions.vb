' Writes a till's debtor sales, returns and payments into the DTRANS daily transaction table and,
' for account payments, into the DBTRANS debtor ledger. The three functions read the sale's
' context from class-level state (company, transaction number, account, date, grand total, credit
' allocation, rep and warehouse) and the line items from a DataGridView. Each one reuses the
' shared mySQLCmd field by replacing it with a fresh parameterised INSERT. Every insert is bound
' to the MySqlTransaction passed in, so committing or rolling back is left to the caller. Each
' function returns True on success; when an insert affects no rows or throws, it shows a message
' and returns False by default.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports DPUruNet

Partial Public Class POSFunct

#Region "MySQL Declarations"

#End Region

  ''' <summary>
  ''' When bSalePayment is False, inserts one DTRANS row per sellable grid line; when True, inserts
  ''' a single payment row instead. SalesType picks the transaction type code and the sign, and
  ''' bAmntCrAlloc chooses between a normal payment and one settled from the debtor's credit
  ''' balance. On an exception it also sets bError.
  ''' </summary>
  Private Function DTRANSDebtorSaleRetupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans, ByVal bSalePayment As Boolean, _
                                       ByVal bAmntCrAlloc As Boolean, ByVal grdSale As DataGridView) As Boolean
    Dim sTtype As String
    Dim sDescr1 As String
    ' Sign multiplier: 1 for sales and payments, -1 for returns and refunds, applied to the
    ' quantity and money values written.
    Dim iNegtive As Single
    Dim bFlagUpdate As Boolean
    Dim dNettCostEx As Double
    Dim sMatrix As String
    Dim i As Integer
    Dim iHead As Integer

    bFlagUpdate = True

    Try
      sTtype = ""
      sDescr1 = ""
      ' The head count comes from iHeadCount and is written only with the first inserted line; see
      ' the reset after each successful insert.
      iHead = iHeadCount
      Select Case bSalePayment
        Case False
          ' Any other SalesType leaves the type and description empty and iNegtive at its default
          ' of 0, which zeroes every signed value written below.
          Select Case SalesType
            Case SalesTrans.DebCashSale
              sTtype = "DCS"
              sDescr1 = "Debtor Cash Sale"
              iNegtive = 1
            Case SalesTrans.DebCashRet
              sTtype = "DCR"
              sDescr1 = "Debtor Cash Return"
              iNegtive = -1
            Case SalesTrans.DebAccSale
              sTtype = "DAS"
              sDescr1 = "Debtor Account Sale"
              iNegtive = 1
            Case SalesTrans.DebAccRet
              sTtype = "DAR"
              sDescr1 = "Debtor Account Return"
              iNegtive = -1
          End Select
        ' bFlagUpdate was just set to True, so this case matches when bSalePayment is True.
        Case bFlagUpdate
          If bAmntCrAlloc = False Then
            sTtype = "P3"
            sDescr1 = "Payment - Debtor Cash Sale"
            iNegtive = 1
          ElseIf bAmntCrAlloc = True Then
            sTtype = "DPA"
            sDescr1 = "Credit Bal. Paym. - Debtor Cash Sale"
            iNegtive = 1
          End If
          ' A cash return overrides the choice above, so its payment row is a P4 refund with a
          ' negative sign whatever bAmntCrAlloc is.
          If SalesType = SalesTrans.DebCashRet Then
            sTtype = "P4"
            sDescr1 = "Refund - Debtor Cash Return"
            iNegtive = -1
          End If
      End Select
      mySQLCmd.Transaction = SQLTrans
      Select Case bSalePayment
        Case False
          For i = 0 To grdSale.RowCount - 1
            ' Note lines and MATRIX rows are skipped. When CODE holds a string, the range test is
            ' by character order, so codes such as NOTES5 and NOTES100 both fall inside it.
            If (grdSale("CODE", i).Value >= "NOTES0" And grdSale("CODE", i).Value <= "NOTES99") Or _
                     (grdSale("CODE", i).Value = "MATRIX") Then
            Else

              '''' net cost not inclusive VAT 
              If sVATIndicator = "I" Then '' true inclusive vat = cost including
                ' Profit is the line total less cost and, when prices include VAT, less the VAT
                ' amount. Example: TOTAL 115, COSTEXCL 40, QTY 2, VATVAL 15 gives 115 - 80 - 15 =
                ' 20; with exclusive pricing and TOTAL 100 the next branch also gives 20.
                dNettCostEx = grdSale("TOTAL", i).Value - (grdSale("COSTEXCL", i).Value * grdSale("QTY", i).Value) - grdSale("VATVAL", i).Value
              Else
                dNettCostEx = grdSale("TOTAL", i).Value - (grdSale("COSTEXCL", i).Value * grdSale("QTY", i).Value)
              End If

              ' Rounds to two decimals by formatting and converting the text back to Double, e.g.
              ' 20.456 becomes 20.46.
              dNettCostEx = Format(dNettCostEx, "0.00")

              ' The grid's MATRIX flag is compared with the text "True" and stored as Y or N.
              If grdSale("MATRIX", i).Value = "True" Then
                sMatrix = "Y"
              Else
                sMatrix = "N"
              End If

              mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,ACCPERIOD,CODE,DESCR1,DESCR2,LINENO," _
                                          & "QTY,COSTEXCL,COSTINCL,SPRICE,NETTSPRICEEX,NETTSPRICEIN,DISCAMNT,TOTAL,PROFIT,TAXIND,TAXC,TAXPCT,VATAMNT," _
                                          & "SERVITM,MATRIX,SIZEC,COLC,DEPC,ONPROMO,ITEMCOMM,REPC,REPN,REPC2,STKWH,HEADCOUNT) VALUES(@CO,@TRANSNO," _
                                          & "@TTYPE,@ACC,@NAME,@DATE,@TIME,@USERC,@TILLNO,@ACCPERIOD,@CODE,@DESCR1,@DESCR2,@LINENO," _
                                          & "@QTY,@COSTEXCL,@COSTINCL,@SPRICE,@NETTSPRICEEX,@NETTSPRICEIN,@DISCAMNT,@TOTAL,@PROFIT,@TAXIND,@TAXC,@TAXPCT,@VATAMNT," _
                                          & "@SERVITM,@MATRIX,@SIZEC,@COLC,@DEPC,@ONPROMO,@ITEMCOMM,@REPC,@REPN,@REPC2,@STKWH,@HEADCOUNT)", mySQLconn)
              mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
              mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
              mySQLCmd.Parameters.AddWithValue("@TTYPE", sTtype)
              mySQLCmd.Parameters.AddWithValue("@ACC", sDebAccCode)
              mySQLCmd.Parameters.AddWithValue("@NAME", sDebAccName)
              mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
              mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
              mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
              mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
              mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
              mySQLCmd.Parameters.AddWithValue("@CODE", Convert.ToString(grdSale("CODE", i).Value))
              mySQLCmd.Parameters.AddWithValue("@DESCR1", Convert.ToString(grdSale("DESCR1", i).Value))
              mySQLCmd.Parameters.AddWithValue("@DESCR2", Convert.ToString(grdSale("DESCR2", i).Value))
              mySQLCmd.Parameters.AddWithValue("@LINENO", grdSale("LINE", i).Value)
              ' Returns store negative quantities and amounts, e.g. QTY 2 on a DCR row is written
              ' as -2, so a return offsets a sale of the same line when the columns are summed.
              mySQLCmd.Parameters.AddWithValue("@QTY", grdSale("QTY", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@COSTEXCL", grdSale("COSTEXCL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@COSTINCL", grdSale("COSTINCL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@SPRICE", grdSale("UPRICE", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@NETTSPRICEEX", grdSale("NETTSELLEXCL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@NETTSPRICEIN", grdSale("NETTSELLINCL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@DISCAMNT", grdSale("DISCAMNT", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@TOTAL", grdSale("TOTAL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@PROFIT", dNettCostEx * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
              mySQLCmd.Parameters.AddWithValue("@TAXC", Convert.ToString(grdSale("TAXCODE", i).Value))
              mySQLCmd.Parameters.AddWithValue("@TAXPCT", grdSale("TAXPERCT", i).Value)
              mySQLCmd.Parameters.AddWithValue("@VATAMNT", grdSale("VATVAL", i).Value * iNegtive)
              mySQLCmd.Parameters.AddWithValue("@SERVITM", Convert.ToString(grdSale("SERVITEM", i).Value))
              mySQLCmd.Parameters.AddWithValue("@MATRIX", sMatrix)
              mySQLCmd.Parameters.AddWithValue("@SIZEC", Convert.ToString(grdSale("SIZEC", i).Value))
              mySQLCmd.Parameters.AddWithValue("@COLC", Convert.ToString(grdSale("COLC", i).Value))
              mySQLCmd.Parameters.AddWithValue("@DEPC", Convert.ToString(grdSale("DEPC", i).Value))
              mySQLCmd.Parameters.AddWithValue("@ONPROMO", Convert.ToString(grdSale("ONPROMO", i).Value))
              mySQLCmd.Parameters.AddWithValue("@ITEMCOMM", Convert.ToString(grdSale("ITEMCOMM", i).Value))
              mySQLCmd.Parameters.AddWithValue("@REPC", sRepCode)
              mySQLCmd.Parameters.AddWithValue("@REPN", sRepName)
              mySQLCmd.Parameters.AddWithValue("@REPC2", sRepCode)
              mySQLCmd.Parameters.AddWithValue("@STKWH", sSalesWHouse)
              mySQLCmd.Parameters.AddWithValue("@HEADCOUNT", iHead.ToString)
              ' The transaction is attached to each new command, because mySQLCmd is replaced on
              ' every row and the earlier assignment applied to the previous command object.
              mySQLCmd.Transaction = SQLTrans
              ' A zero row count stops the loop and returns False. Lines already inserted stay
              ' pending in SQLTrans.
              If mySQLCmd.ExecuteNonQuery() = 0 Then
                clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, _
                                              MessageBoxIcon.Error, 8000)
                Exit Function
              Else
                ' Only the first inserted line keeps the head count, and later lines write 0.
                ' Skipped note rows do not reset it.
                iHead = 0
              End If

            End If
          Next
          ' Also reached when the grid is empty or every row is skipped, returning True without
          ' inserting anything.
          Return True

        Case bFlagUpdate
          If bAmntCrAlloc = False Then
            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO,@TRANSNO," _
                                        & "@TTYPE,@ACC,@NAME,@DATE,@TIME,@USERC,@TILLNO,@TOTAL,@ACCPERIOD,@DESCR1)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTtype)
            mySQLCmd.Parameters.AddWithValue("@ACC", sDebAccCode)
            mySQLCmd.Parameters.AddWithValue("@NAME", sDebAccName)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            ' The payment row carries only the part not covered by credit, e.g. a grand total of
            ' 200 with 50 allocated from credit writes 150, negated for a refund.
            mySQLCmd.Parameters.AddWithValue("@TOTAL", (dGrandTotal - dDebAmntCrAlloc) * iNegtive)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sDescr1)

          ElseIf bAmntCrAlloc = True Then
            mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO,@TRANSNO," _
                                        & "@TTYPE,@ACC,@NAME,@DATE,@TIME,@USERC,@TILLNO,@TOTAL,@ACCPERIOD,@DESCR1)", mySQLconn)
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
            mySQLCmd.Parameters.AddWithValue("@TTYPE", sTtype)
            mySQLCmd.Parameters.AddWithValue("@ACC", sDebAccCode)
            mySQLCmd.Parameters.AddWithValue("@NAME", sDebAccName)
            mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
            mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
            mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
            mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
            ' The credit-balance payment records the allocated amount itself, without the sign
            ' multiplier.
            mySQLCmd.Parameters.AddWithValue("@TOTAL", dDebAmntCrAlloc)
            mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
            mySQLCmd.Parameters.AddWithValue("@DESCR1", sDescr1)
          End If

          mySQLCmd.Transaction = SQLTrans
          If mySQLCmd.ExecuteNonQuery() = 0 Then
            clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, _
                                           MessageBoxIcon.Error, 8000)
            Exit Function
          End If
          Return True
      End Select

    Catch myerror As Exception
      clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Error, 8000)
      ' Flags the failure on the instance; the function then returns False by default.
      Me.bError = True
    End Try

  End Function

  ''' <summary>
  ''' Writes one DTRANS row for a debtor account payment, totalling dGrandTotal. Only DebPaym sets a
  ''' type code and description, and other values write empty ones. Unlike the sale function, it
  ''' does not set bError when an exception is caught.
  ''' </summary>
  Private Function DTRANSDebtorPaymRefundupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
    Dim sTtype As String
    Dim sDescr1 As String

    sTtype = ""
    sDescr1 = ""
    Select Case SalesType
      Case SalesTrans.DebPaym
        sTtype = "DAP"
        sDescr1 = "Debtors Account Payment"
    End Select

    Try
      mySQLCmd.Transaction = SQLTrans
      mySQLCmd = New MySqlCommand("INSERT INTO DTRANS (CO,TRANSNO,TTYPE,ACC,NAME,DATE,TIME,USERC,TILLNO,TOTAL,ACCPERIOD,DESCR1) VALUES(@CO,@TRANSNO," _
                                  & "@TTYPE,@ACC,@NAME,@DATE,@TIME,@USERC,@TILLNO,@TOTAL,@ACCPERIOD,@DESCR1)", mySQLconn)
      mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
      mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
      mySQLCmd.Parameters.AddWithValue("@TTYPE", sTtype)
      mySQLCmd.Parameters.AddWithValue("@ACC", sDebAccCode)
      mySQLCmd.Parameters.AddWithValue("@NAME", sDebAccName)
      mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
      mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
      mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
      mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
      mySQLCmd.Parameters.AddWithValue("@TOTAL", dGrandTotal)
      mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
      mySQLCmd.Parameters.AddWithValue("@DESCR1", sDescr1)
      mySQLCmd.Transaction = SQLTrans
      If mySQLCmd.ExecuteNonQuery() = 0 Then
        clsTopMostMessageBox.Show("Updating of DTRANS table failed !!!", "UPDATING DAILY TRANSACTION FILE", MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error, 8000)
        Exit Function
      End If
      Return True

    Catch myerror As Exception
      ' Exceptions end here with the function returning False; bError is left unchanged.
      clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Error, 8000)

    End Try
  End Function

  ''' <summary>
  ''' Writes the debtor ledger row for an account payment, recording in DBBAL the balance left after
  ''' the payment.
  ''' </summary>
  Private Function DBTRANSDebtorPaymRefundupdate(ByVal SQLTrans As MySqlTransaction, ByVal SalesType As SalesTrans) As Boolean
    Dim sTtype As String
    Dim sDescr1 As String

    Dim sDescr2 As String

    sTtype = ""
    sDescr1 = ""
    Select Case SalesType
      Case SalesTrans.DebPaym
        sTtype = "DAP"
        sDescr1 = "Debtors Account Payment"
        ' The shared balance is reduced before the insert, e.g. 500 less a 120 payment leaves 380
        ' in DBBAL. The field keeps the new value even if the insert then fails, and each call for
        ' the same payment lowers it again.
        dDebLatestBal = dDebLatestBal - dGrandTotal
    End Select

    ' The debtor reference is copied into the class field sRef1 and written as REF1, while REF2 is
    ' written empty.
    sRef1 = sDebRef
    sDescr2 = ""

    Try
      mySQLCmd.Transaction = SQLTrans
      mySQLCmd = New MySqlCommand("INSERT INTO DBTRANS (CO,TRANSNO,TTYPE,DBACC,DATE,TIME,TOTINCL,ACCPERIOD,DBBAL,REF1,REF2,DESCR,USERC,TILLNO,DBNAME) VALUES(" _
                                  & "@CO,@TRANSNO,@TTYPE,@DBACC,@DATE,@TIME,@TOTINCL,@ACCPERIOD,@DBBAL,@REF1,@REF2,@DESCR,@USERC,@TILLNO,@DBNAME)", mySQLconn)
      mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
      mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
      mySQLCmd.Parameters.AddWithValue("@TTYPE", sTtype)
      mySQLCmd.Parameters.AddWithValue("@DBACC", sDebAccCode)
      mySQLCmd.Parameters.AddWithValue("@DATE", Format(dTransDate, "yyyy-MM-dd"))
      mySQLCmd.Parameters.AddWithValue("@TIME", Format(Now(), "HH:mm:ss"))
      mySQLCmd.Parameters.AddWithValue("@TOTINCL", dGrandTotal)
      mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
      mySQLCmd.Parameters.AddWithValue("@DBBAL", dDebLatestBal)
      mySQLCmd.Parameters.AddWithValue("@REF1", sRef1)
      mySQLCmd.Parameters.AddWithValue("@REF2", sDescr2)
      mySQLCmd.Parameters.AddWithValue("@DESCR", sDescr1)
      mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
      mySQLCmd.Parameters.AddWithValue("@TILLNO", giTillNo.ToString)
      mySQLCmd.Parameters.AddWithValue("@DBNAME", sDebAccName)
      mySQLCmd.Transaction = SQLTrans
      ' Same failure handling as the DTRANS inserts: a message, then False, with the balance
      ' change above left in place.
      If mySQLCmd.ExecuteNonQuery() = 0 Then
        clsTopMostMessageBox.Show("Updating of DBTRANS table failed !!!", "UPDATING DEBTOR TRANSACTION FILE", MessageBoxButtons.OK, _
                                      MessageBoxIcon.Error, 8000)
        Exit Function
      End If
      Return True

    Catch myerror As Exception
      clsTopMostMessageBox.Show("Error: " & myerror.Message, "Error Number: " & Err.Number.ToString, _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Error, 8000)

    End Try
  End Function

End Class
