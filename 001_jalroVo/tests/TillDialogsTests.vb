Imports System.IO
Imports jalroVo

''' <summary>
''' The till's dialogs (FRMPOS103-169) opened as the till opens them, on a fresh scratch database
''' t_tilldialogs loaded from db/schema.sql. Dialogs are driven while they are shown modally.
''' </summary>
Public Class TillDialogsTests
    ''' <summary>
    ''' Printed reads each file in this folder; the constructor points JALROVO_PRINTER_DIR at it.
    ''' </summary>
    Private ReadOnly PrinterDir As String = Path.Combine(Path.GetTempPath(), "t_tilldialogs_printer")
    ''' <summary>Captions and texts of the message boxes shown, one entry per box.</summary>
    Private ReadOnly Boxes As New List(Of String)
    ''' <summary>The program's default form instances (My.Forms), late bound.</summary>
    Private Shared ReadOnly Till As Object = MyForms

    ''' <summary>
    ''' Runs before each test: a fresh database, an empty printer folder, the global settings the
    ''' till reads, and new default instances of the login and till forms.
    ''' </summary>
    Public Sub New()
        FreshDb("t_tilldialogs")
        If Directory.Exists(PrinterDir) Then Directory.Delete(PrinterDir, True)
        Environment.SetEnvironmentVariable("JALROVO_PRINTER_DIR", PrinterDir)
        ' The till and stock connections both use the scratch database.
        gsmySQLConnectString = Cs : gsmySQLStockConnectString = Cs
        gsPOSCo = "01" : gsSYSCo = "01" : gsDEBCo = "01" : gsSTKCo = "01" : giTillNo = 1 : gsUserName = "ANNE" : gsUserCode = "U1" : gsSYSCoBranch = "N"
        giRecordLimitInd = 100 : gsSystemAccPeriod = "P1" : gdSYSCoExpDate = Today
        gsSYSCoName = "TEST SHOP" : gsSYSCoAddress1 = "1 MAIN ROAD" : gsSYSCoAddress2 = "" : gsSYSCoAddress3 = ""
        ' Period P1 runs from ten days before today to ten days after, so gsSystemAccPeriod P1
        ' covers today; till 1 is marked in use.
        Sql("INSERT INTO ACCPERIODM (CO,ACCPERIOD,FROMDATE,TODATE) VALUES ('01','P1',CURDATE() - INTERVAL 10 DAY,CURDATE() + INTERVAL 10 DAY)",
            "INSERT INTO TILLM (CO,TILLNO,TILLVAL,CASHUP,INUSE) VALUES ('01',1,0,0,'Y')")
        ' Assigning Nothing to a My.Forms default instance disposes it and the next access makes a
        ' new one, so no form state carries over between tests.
        Till.FRMPOS100 = Nothing : Till.FRMPOS101 = Nothing ' fresh login and till for each test
        With Till.FRMPOS100
            ' Cash sale is the default; tests for other jobs set iSalesTrans themselves.
            .iSalesTrans = SalesTrans.CashSale : .sDrawerIntf = "None" : .sUserDeactivateGratuity = "Y"
        End With
        With Till.FRMPOS101.POSTrans
            .sPOSCo = "01" : .sDebCo = "01" : .sStkCo = "01" : .sVATIndicator = "I"
            ' Payment row 0 is CASH; the tender tests read the amount paid back from column 2.
            .aPaymType(0, 0) = "CASH" : .aPaymType(0, 3) = "Y"
        End With
        ' The new till form's connection is opened only if it is not open already.
        If Till.FRMPOS101.mySQLconn.State <> ConnectionState.Open Then Till.FRMPOS101.mySQLconn = New MySqlConnection(Cs) : Till.FRMPOS101.mySQLconn.Open()
    End Sub

    Private Function Printed() As String
        ' Joins the text of all files in the folder; empty when the folder does not exist.
        Return If(Directory.Exists(PrinterDir), String.Join("", Directory.GetFiles(PrinterDir).Select(AddressOf File.ReadAllText)), "")
    End Function

    ''' <summary>While the code under test runs: drives each dialog shown with the next of steps; answers every message box Yes.</summary>
    Private Function Drive(ParamArray steps As Action(Of Form)()) As Timer
        ' The till form FRMPOS101 is skipped, so steps go only to the dialogs; each message box is
        ' answered Yes and noted in Boxes.
        Return TestDb.Drive(Boxes, DialogResult.Yes, Till.FRMPOS101, steps)
    End Function

    Private Shared Sub Type(f As Form, name As String, text As String)
        ' Sets the text directly, which raises TextChanged but not Validated or key events.
        Ctl(f, name).Text = text
    End Sub

    <Fact>
    Public Sub TenderCashPaysTheSaleAndGivesChange()
        ' The total is set on the form as a Decimal and on POSTrans as a Double, so both copies
        ' carry it.
        Till.FRMPOS101.dGrandTotal = 18.4D : Till.FRMPOS101.POSTrans.dGrandTotal = 18.4
        Using Drive(Sub(f)
                        ' 20 paid on 18.40 leaves 1.60 change, which the assertions expect.
                        Type(f, "txtPaymAmnt1", "20")
                        Click(f, "btnContinue")
                    End Sub)
            Till.FRMPOS104.ShowDialog()
        End Using
        Assert.True(Till.FRMPOS101.bTendered)
        Assert.Equal(1.6, Till.FRMPOS101.dChange, 2)
        ' Column 2 of the CASH row holds the amount tendered as typed.
        Assert.Equal("20", Till.FRMPOS101.POSTrans.aPaymType(0, 2))
    End Sub

    <Fact>
    Public Sub TenderExactAmountWithTheGratuityShownPaysTheSale()
        ' With gratuity not deactivated, the tender dialog shows its gratuity, which the exact
        ' amount must leave at 0.
        Till.FRMPOS100.sUserDeactivateGratuity = "N"
        Till.FRMPOS101.dGrandTotal = 18.4D : Till.FRMPOS101.POSTrans.dGrandTotal = 18.4
        Using Drive(Sub(f)
                        Click(f, "btnExactAmount")
                        Click(f, "btnContinue")
                        ' If Continue has not closed the dialog, Close ends ShowDialog so the test
                        ' cannot hang.
                        If f.Visible Then Click(f, "btnClose")
                    End Sub)
            Till.FRMPOS104.ShowDialog()
        End Using
        Assert.True(Till.FRMPOS101.bTendered)
        Assert.Equal(0, Till.FRMPOS101.dGratuity, 2)
        Assert.Equal(0, Till.FRMPOS101.dChange, 2)
    End Sub

    <Fact>
    Public Sub TenderShortOfTheTotalIsRefused()
        Till.FRMPOS101.dGrandTotal = 18.4D : Till.FRMPOS101.POSTrans.dGrandTotal = 18.4
        Using Drive(Sub(f)
                        ' 10 is 8.40 short of 18.40; the refusal box is answered during the
                        ' Continue click and noted, and the dialog stays open, so Close ends it.
                        Type(f, "txtPaymAmnt1", "10")
                        Click(f, "btnContinue")
                        Click(f, "btnClose")
                    End Sub)
            Till.FRMPOS104.ShowDialog()
        End Using
        Assert.False(Till.FRMPOS101.bTendered)
        Assert.Contains(Boxes, Function(b) b.Contains("Insufficient funds"))
    End Sub

    <Fact>
    Public Sub TillDrawingIsSavedAndPrinted()
        ' The one expense code, MILK, is what btnExp1 picks in the second dialog.
        Sql("INSERT INTO DRAWEXPM (EXPC,EDESCR) VALUES ('MILK','MILK FOR STAFF')")
        Till.FRMPOS100.iSalesTrans = SalesTrans.TillDraw
        ' Print settings for the drawing: interface SLIP1, form type Slip1, one copy.
        Till.FRMPOS100.sTillDrawPrint = "A" : Till.FRMPOS100.sTillDrawPrinterIntf = "SLIP1" : Till.FRMPOS100.sTillDrawFormType = "Slip1" : Till.FRMPOS100.iTillDrawCopies = 1
        ' The first step fills the drawing dialog and continues; the expense dialog that then
        ' opens gets the second step, as Drive hands steps out in the order dialogs become ready.
        Using Drive(Sub(f)
                        Type(f, "txtDrawAmnt", "12.50")
                        Type(f, "txtDrawDetails", "2 litres")
                        Click(f, "btnContinue")
                    End Sub, Sub(f) Click(f, "btnExp1"))
            Till.FRMPOS140.ShowDialog()
        End Using
        ' The column keeps four decimals, so 12.50 reads back as 12.5000.
        Assert.Equal("12.5000", Scalar("SELECT AMNTINCL FROM DRAWEXPDT WHERE EXPCODE = 'MILK' AND TILLNO = 1"))
        Assert.True(Printed().Contains("MILK"), String.Join(" | ", Boxes))
    End Sub
    Private Shared Function Grid(f As Form, name As String) As DataGridView
        Return DirectCast(Ctl(f, name), DataGridView)
    End Function

    ''' <summary>Types a value into a grid cell as the cashier does, so the cell's end-of-edit handler runs.</summary>
    Private Shared Sub EditCell(g As DataGridView, col As String, row As Integer, text As String)
        ' The editing control exists only between BeginEdit and EndEdit; setting its text and then
        ' ending the edit commits the value through the grid's end-of-edit events, as typing does.
        g.CurrentCell = g(col, row)
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.EndEdit()
    End Sub

    <Fact>
    Public Sub CashUpWithTheStockCountAndCoinageCalculatorIsSavedAndPrinted()
        ' The till expects 130 cash; the coinage list has R100 notes worth 100 and R5 coins worth
        ' 5; A1 has 10 on hand in DRINKS and 3 sold for 34.50 beside an open item; user U1 counts
        ' the DRINKS category.
        Sql("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES ('CASH',130,1,'01')",
            "INSERT INTO COINAGEM (CO,COINC,CNAME,VALUE,GRP) VALUES ('01','N100','R100 NOTES',100,'1'),('01','C5','R5 COINS',5,'2')",
            "INSERT INTO STKMAST (CO,STCODE,CLASSC2,CATC,MATRIXITEM,ONHAND) VALUES ('01','A1','DRINKS','DRINKS','N',10)", "INSERT INTO DTRANS (CO,TTYPE,CODE,DESCR1,QTY,TOTAL) VALUES ('01','CS','A1','COLA 330ML',3,34.5),('01','CS','OPEN1','OPEN ITEM',1,5)",
            "INSERT INTO USERSTKCATSTKCOUNT (USERC,CATC) VALUES ('U1','DRINKS')")
        With Till.FRMPOS100
            ' Coinage calculator and daily stock count are on and floats are off; the report goes
            ' to SLIP2 as a slip, one copy.
            .iSalesTrans = SalesTrans.CashUp : .sUserCashUp = "Y" : .sUserEndOfDay = "Y" : .sUserCashUpCoinageCalculator = "Y" : .sUserManageFloats = "N"
            .sUserDailyStockCountCashup = "Y" : .sCashUpPrint = "A" : .sCashUpPrinterIntf = "SLIP2" : .sCashUpFormType = "Slip" : .iCashUpCopies = 1 : .sCashUpReprint = "N"
        End With
        Dim cash As String = Nothing, header As String = Nothing
        ' The stock count fills its grid after it shows, so the count waits on a timer for the grid's row.
        Dim count As New Timer With {.Interval = 100}
        Using Drive(Sub(f)
                        ' The handler is added inside the step because only the step knows f; each
                        ' tick checks the grid until its first row appears.
                        AddHandler count.Tick, Sub()
                                                   If Grid(f, "grdTrans").RowCount = 0 Then Return
                                                   count.Stop()
                                                   ' Counting 10 matches the 10 on hand, so the stock
                                                   ' movement is expected to show nothing short.
                                                   EditCell(Grid(f, "grdTrans"), "COUNTED", 0, "10")
                                                   Click(f, "btnClose")
                                               End Sub
                        count.Start()
                    End Sub,
                    Sub(f)
                        Click(f, "btnItemsSoldClass")
                        ' This click opens the coinage dialog, which gets the third step while
                        ' this one waits; once it closes, the cash box holds its total.
                        Click(f, "btnCoinageCalculator")
                        ' 1 R100 note and 6 R5 coins make 100 + 30 = 130, the 130.00 expected,
                        ' equal to the 130 the till holds.
                        cash = Ctl(f, "txtPaymAmnt1User").Text
                        Click(f, "btnContinue")
                    End Sub,
                    Sub(f)
                        ' Row 0 is the R100 notes and row 1 the R5 coins, whose count of 6 lands
                        ' in TILLCOINAGEAUDIT.
                        EditCell(Grid(f, "grdCoinage"), "COUNT", 0, "1")
                        EditCell(Grid(f, "grdCoinage"), "COUNT", 1, "6")
                        Click(f, "btnContinue")
                    End Sub,
                    Sub(f)
                        ' The last dialog's Continue button carries the completion text, read
                        ' before it is clicked.
                        header = Ctl(f, "btnContinue").Text
                        Click(f, "btnContinue")
                    End Sub)
            Till.FRMPOS150.ShowDialog()
        End Using
        Assert.Equal("130.00", cash)
        Assert.StartsWith("CASH-UP PROCEDURE COMPLETE", header)
        Assert.Equal("130.0000", Scalar("SELECT PAYMV FROM USERCASHUP WHERE PAYMC = 'CASH' AND TILLNO = 1"))
        Assert.Equal("6", Scalar("SELECT COUNT FROM TILLCOINAGEAUDIT WHERE COINC = 'C5'"))
        ' A1 sold 3 with 0 short; LASTSOLD is expected as 0001-01-01.
        Assert.Equal("A1 3.0000 0.0000 0001-01-01", Scalar("SELECT CONCAT_WS(' ',STCODE,SOLD,SHORT,LASTSOLD) FROM STKMOVE"))
        Assert.Contains("R100 NOTES", Printed())
        ' The report line pads the description with 18 spaces before quantity 3.00 and total
        ' 34.50.
        Assert.Contains("COLA 330ML" & Space(18) & "3.00     34.50", Printed())
    End Sub

    <Fact>
    Public Sub CashUpOnA4PaperPrintsItsReportWithTheValuesSet()
        Sql("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES ('CASH',130,1,'01')")
        gsCurrentPath = Path.GetDirectoryName(GetType(GlbConst).Assembly.Location) ' REPORTS\CASHUP.RPT beside the program
        ' The report's data set goes to C:\TOUCHDATASET: under Mono a folder of the working directory, which the cash-up makes.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        With Till.FRMPOS100
            ' No coinage calculator, floats or stock count, so two dialogs are driven: the amount
            ' entry and the closing one.
            .iSalesTrans = SalesTrans.CashUp : .sUserCashUp = "Y" : .sUserCashUpCoinageCalculator = "N" : .sUserManageFloats = "N" : .sUserDailyStockCountCashup = "N"
            .sCashUpPrint = "A" : .sCashUpPrinterIntf = "A4PRN" : .sCashUpFormType = "A4 Paper" : .iCashUpCopies = 1 : .sCashUpReprint = "N"
        End With
        Using Drive(Sub(f)
                        ' 120 counted against the 130 expected gives SHORT/OVER -10.00 on the
                        ' report.
                        Type(f, "txtPaymAmnt1User", "120")
                        Click(f, "btnContinue")
                    End Sub,
                    Sub(f) Click(f, "btnContinue"))
            Till.FRMPOS150.ShowDialog()
        End Using
        ' The printed report starts with its name, followed by the user ANNE and till 1 as its set
        ' values.
        Assert.Contains("REPORT CASHUP.RPT" & vbLf & "USER = 'ANNE'" & vbLf & "TILL = '1'", Printed())
        Assert.Contains("SHORT/OVER" & Space(57) & "-10.00", Printed())
    End Sub

    <Fact>
    Public Sub CashUpWithTheCountedFloatLeftBlankIsSavedAndPrinted()
        Sql("INSERT INTO USERPAYMV (PAYMC,PAYMV,TILLNO,CO) VALUES ('CASH',130,1,'01')")
        With Till.FRMPOS100
            .iSalesTrans = SalesTrans.CashUp : .sUserCashUp = "Y" : .sUserCashUpCoinageCalculator = "N" : .sUserManageFloats = "Y" : .sUserDailyStockCountCashup = "N"
            .sCashUpPrint = "A" : .sCashUpPrinterIntf = "SLIP2" : .sCashUpFormType = "Slip" : .iCashUpCopies = 1 : .sCashUpReprint = "N"
        End With
        Using Drive(Sub(f)
                        Type(f, "txtPaymAmnt1User", "130")
                        ' The counted float is left blank, which must not stop the cash-up.
                        Type(f, "txtFloatUser", "")
                        Click(f, "btnContinue")
                    End Sub,
                    Sub(f) Click(f, "btnContinue"))
            Till.FRMPOS150.ShowDialog()
        End Using
        ' Drive notes a step that throws as EXCEPTION, so this checks that neither a step nor the
        ' cash-up reported an error.
        Assert.DoesNotContain(Boxes, Function(b) b.Contains("EXCEPTION") Or b.Contains("Error:"))
        Assert.Equal("130.0000", Scalar("SELECT PAYMV FROM USERCASHUP WHERE PAYMC = 'CASH' AND TILLNO = 1"))
        Assert.NotEqual("", Printed())
    End Sub

    Private Shared Sub SuperUser(Optional expires As String = "CURDATE() + INTERVAL 30 DAY")
        ' Super user SU with TILLSUSR Y, status A and the SHA1 of secret as password; expires is
        ' spliced into the SQL as an expression, 30 days ahead unless a test passes another.
        Sql("INSERT INTO USERM (USERC,UNAME,TILLSUSR,TILLSUSRPWD,STATUS,PWDEXP) VALUES ('SU','SUPER','Y',SHA1('secret'),'A'," & expires & ")")
    End Sub

    ''' <summary>The supervisor menu as the till opens it, after typing a password; returns the buttons then shown.</summary>
    Private Function SupervisorOptions(password As String, Optional more As Action(Of Form) = Nothing, Optional nextSteps As Action(Of Form)() = Nothing) As String
        Dim shown As String = ""
        ' The supervisor dialog is told that the till form called it.
        Till.FRMPOS164.fFRMCALLING = Till.FRMPOS101
        Dim logOn As Action(Of Form) = Sub(f)
                                           ' With no password the typing is skipped; otherwise the
                                           ' private Validated handler is called, since setting
                                           ' Text does not raise it.
                                           If password IsNot Nothing Then Type(f, "txtScan", password) : f.GetType().GetMethod("txtScan_Validated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Ctl(f, "txtScan"), EventArgs.Empty})
                                           ' Visible top-level buttons of the dialog, names sorted
                                           ' ordinally, so the expected list does not depend on
                                           ' control order.
                                           shown = String.Join(",", f.Controls.OfType(Of Button).Where(Function(b) b.Visible).Select(Function(b) b.Name).OrderBy(Function(n) n, StringComparer.Ordinal))
                                           If more IsNot Nothing Then more(f) Else Click(f, "btnExit")
                                       End Sub
        ' The log-on step comes first; nextSteps drive the dialogs that more opens from the
        ' supervisor menu.
        Using Drive({logOn}.Concat(If(nextSteps, New Action(Of Form)() {})).ToArray())
            Till.FRMPOS164.ShowDialog()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub SupervisorMenuOpensItsOptionsForTheSuperUserPassword()
        SuperUser()
        Assert.Equal("Button1,btnCashReturn,btnExit,btnFingerprintLogin,btnLogOut,btnTillDrawings", SupervisorOptions("secret"))
    End Sub

    <Theory>
    <InlineData("wrong", "CURDATE() + INTERVAL 30 DAY", "Tills super user not found")>
    <InlineData("secret", "CURDATE() - INTERVAL 1 DAY", "USER SESSION EXPIRED")>
    Public Sub SupervisorMenuRefusesAWrongOrExpiredPassword(password As String, expires As String, message As String)
        ' A wrong password finds no super user, and the right one with PWDEXP yesterday has
        ' expired; either way the drawings option stays hidden and a box says why.
        SuperUser(expires)
        Assert.DoesNotContain("btnTillDrawings", SupervisorOptions(password))
        Assert.Contains(Boxes, Function(b) b.Contains(message))
    End Sub

    <Fact>
    Public Sub SupervisorFingerprintLogsOnTheEnrolledSuperUser()
        Dim finger As Byte() = {1, 2, 3, 4}
        SuperUser()
        ' The super user's stored template is the Fmd of finger, which the reader below matches.
        Sql("UPDATE USERM SET TILLSUSRFMD = '" & DPUruNet.Fmd.SerializeXml(New DPUruNet.Fmd With {.Bytes = finger}) & "'")
        ' The attached reader holds the same four bytes as a 2 by 2 image.
        DPUruNet.ReaderCollection.Attached.Add(New DPUruNet.Reader With {.Finger = New DPUruNet.Fid(finger, 2, 2)})
        Dim shown As String = ""
        Try
            SupervisorOptions(Nothing, Sub(f)
                                      Click(f, "btnFingerprintLogin")
                                      ' Read after the fingerprint click and left unsorted, since
                                      ' only the presence of btnTillDrawings is checked.
                                      shown = String.Join(",", f.Controls.OfType(Of Button).Where(Function(b) b.Visible).Select(Function(b) b.Name))
                                      Click(f, "btnExit")
                                  End Sub)
        Finally
            ' Cleared so that the test without a reader finds none.
            DPUruNet.ReaderCollection.Attached.Clear()
        End Try
        Assert.True(shown.Contains("btnTillDrawings"), shown & " | " & String.Join(" | ", Boxes))
    End Sub

    <Fact>
    Public Sub SupervisorFingerprintWithoutAReaderSaysSo()
        SuperUser()
        ' No reader is attached in this test, so the fingerprint click finds none.
        SupervisorOptions(Nothing, Sub(f)
                                  Click(f, "btnFingerprintLogin")
                                  Click(f, "btnExit")
                              End Sub)
        Assert.Contains(Boxes, Function(b) b.Contains("Cannot detect presence of Biometric Reader"))
    End Sub

    <Fact>
    Public Sub SupervisorLineDiscountReworksTheLine()
        SuperUser()
        With Till.FRMPOS101
            .iAction = ActionType.Add : .iNewLineNo = 1 : .sStkCode = "A1" : .sStkDescr = "APPLES" : .dAddQty = 2 : .dSellPrice = 10 : .dTaxPerct = 15
            .dAddTotal = 20 : .dAddVAT = 2.61D
            .UpdateLine()
        End With
        ' btnLineDisc opens the line discount dialog, which the step in nextSteps gives 10; the
        ' expected 18 total and discount of 1.0 match 1.00 off each of the 2 units at 10.
        SupervisorOptions("secret", Sub(f) Click(f, "btnLineDisc"), {Sub(f)
                                                                        Type(f, "txtValue", "10")
                                                                        Click(f, "btnContinue")
                                                                    End Sub})
        Assert.Equal(18D, Till.FRMPOS101.dGrandTotal)
        Assert.Equal(1.0, CDbl(Grid(Till.FRMPOS101, "grdSale")("DISCAMNT", 0).Value))
    End Sub

    <Fact>
    Public Sub SupervisorDocumentDiscountCancelledOrNotANumberLeavesTheSale()
        SuperUser()
        With Till.FRMPOS101
            .iAction = ActionType.Add : .iNewLineNo = 1 : .sStkCode = "A1" : .sStkDescr = "APPLES" : .dAddQty = 2 : .dSellPrice = 10 : .dAddTotal = 20
            .UpdateLine()
        End With
        ' The menu is opened once per answer, and the sale total must stay 20 both times.
        For Each answer In {"", "abc"}
            ' The discount box (InputBox) is cancelled, or given the text.
            SupervisorOptions("secret", Sub(f)
                                            ' Queued before the click, this runs inside the
                                            ' discount InputBox's own modal loop, where that box
                                            ' is the last open form.
                                            f.BeginInvoke(Sub()
                                                              Dim box = Application.OpenForms.Cast(Of Form).Last()
                                                              box.Controls.OfType(Of TextBox).First().Text = answer
                                                              ' Cancel for the empty answer, OK for abc; each is
                                                              ' expected to raise a not-a-valid-number box, two in
                                                              ' all.
                                                              box.DialogResult = If(answer = "", DialogResult.Cancel, DialogResult.OK)
                                                          End Sub)
                                            Click(f, "btnDocDisc")
                                        End Sub)
        Next
        Assert.Equal(2, Boxes.Where(Function(b) b.Contains("not a valid number")).Count)
        Assert.Equal(20D, Till.FRMPOS101.dGrandTotal)
    End Sub

    <Fact>
    Public Sub TablesShowTheOrdersAndStartAnOrderOnAFreeTable()
        ' Tables T1 and T2 are debtors of category TABLES; T2 has the active order SO5 taken by
        ' BOB.
        Sql("INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,CATC) VALUES ('01','T1','TABLE 1','O','TABLES'),('01','T2','TABLE 2','O','TABLES')",
            "INSERT INTO DBSALESORDHD (CO,TRANSNO,DBACC,DBNAME,REPN,STATUS) VALUES ('01','SO5','T2','TABLE 2','BOB','A')")
        Dim busy As String = Nothing
        Using Drive(Sub(f)
                        ' A busy table's button lists the table, its staff and its order, joined
                        ' by carriage returns.
                        busy = ButtonStartingWith(f, "TABLE 2").Text
                        ' Focus marks T1 as the table on which the new order starts.
                        ButtonStartingWith(f, "TABLE 1").Focus()
                        Click(f, "btnDebSalesOrderNew")
                    End Sub)
            Till.FRMPOS112.ShowDialog()
        End Using
        Assert.Equal("TABLE 2" & vbCr & "STAFF: BOB" & vbCr & "ORDER: SO5", busy)
        Assert.Equal(SalesTrans.DebSalesOrd, Till.FRMPOS100.iSalesTrans)
        Assert.Equal("T1", Till.FRMPOS101.POSTrans.sDebAccCode)
    End Sub

    <Fact>
    Public Sub TelephoneOrdersListTheOpenOrdersAndStartANewOneForTheDebtorPicked()
        ' C1 has a cell number; C2 has orders SO7 at status A and SO8 at status C, and only one
        ' order is expected in the list.
        Sql("INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,ACCCELL) VALUES ('01','C1','JOHN SMITH','O','0821234567'),('01','C2','MARY JONES','O','')",
            "INSERT INTO DBSALESORDHD (CO,TRANSNO,DBACC,DBNAME,STATUS) VALUES ('01','SO7','C2','MARY JONES','A'),('01','SO8','C2','MARY JONES','C')")
        Dim orders As Integer
        Using Drive(Sub(f)
                        orders = Grid(f, "grdSalesOrders").RowCount
                        ' A new order opens the debtor search, which gets the second step; SMITH
                        ' finds JOHN SMITH, account C1.
                        Click(f, "btnDebSalesOrderNew")
                    End Sub,
                    Sub(f)
                        Type(f, "txtSearch", "SMITH")
                        Click(f, "btnSelect")
                    End Sub)
            Till.FRMPOS113.ShowDialog()
        End Using
        Assert.Equal(1, orders)
        Assert.Equal(SalesTrans.DebSalesOrd, Till.FRMPOS100.iSalesTrans)
        Assert.Equal("C1", Till.FRMPOS101.POSTrans.sDebAccCode)
        ' Starting the order this way marks it with reason TELORDFC.
        Assert.Equal("TELORDFC", Till.FRMPOS101.POSTrans.sDebRetReason)
    End Sub

    <Fact>
    Public Sub EndOfDayWithADayNotPostedRollsBackAndKeepsTheTill()
        ' No DTRANS row exists, so the posting fails, and A1's 7DQTYSOLD of 40 must be unchanged
        ' afterwards.
        Sql("INSERT INTO STKMAST (CO,STCODE,DQTYSOLD,7DQTYSOLD) VALUES ('01','A1',5,40)")
        Till.FRMPOS100.iSalesTrans = SalesTrans.EndOfDay
        ' Set True beforehand so the assertion shows that the failure turned it False.
        Till.FRMPOS101.bEndOFDayOK = True
        ' No steps are given; the timer only answers the failure boxes.
        Using Drive()
            Till.FRMPOS130.ShowDialog()
        End Using
        Assert.False(Till.FRMPOS101.bEndOFDayOK)
        Assert.Contains(Boxes, Function(b) b.Contains("Updating of DTRANS table failed"))
        ' Cut at the decimal point, since the column may read back with decimals.
        Assert.Equal("40", Scalar("SELECT 7DQTYSOLD FROM STKMAST WHERE STCODE = 'A1'").Split("."c)(0))
    End Sub

    <Fact>
    Public Sub EndOfDayOnACommaDecimalMachineSendsTheBranchsRowsToHeadOffice()
        ' The same run under de-DE number formats, where a decimal written into SQL with a comma
        ' would break the statements.
        OnACommaDecimalMachine(AddressOf EndOfDayPostsTheDayLogsItAndSendsTheBranchsRowsToHeadOffice)
    End Sub

    <Fact>
    Public Sub EndOfDayPostsTheDayLogsItAndSendsTheBranchsRowsToHeadOffice()
        ' FreshDb points Cs at the new head-office database, so COMAST goes there; Cs is then set
        ' back to the branch, while the HO path keeps the head office.
        Dim branch = Cs
        FreshDb("t_tilldialogs_ho")
        Sql("INSERT INTO COMAST (CO,BRANCH) VALUES ('01','N')")
        gsSYSCoBranch = "Y" : gsSYSCoBranchHOSync = "1" : gsSYSCoBranchCode = "BR1" : gsSYSCoBranchHODBPath = Cs : Cs = branch
        ' One unposted DTRANS row for today, A1 sold 5 with last sold 2001-01-01 in STKMOVE, and a
        ' CARD cash-up row for U1.
        Sql("INSERT INTO DTRANS (CO,DATE,PROCESSED) VALUES ('01',CURDATE(),'N')", "INSERT INTO STKMAST (CO,STCODE,DQTYSOLD) VALUES ('01','A1',5)",
            "INSERT INTO STKMOVE (CO,STCODE,DATE,SOLD,LASTSOLD) VALUES ('01','A1',CURDATE(),5,'2001-01-01')",
            "INSERT INTO USERCASHUP (CO,TILLNO,PAYMC,PAYMV,USERC) VALUES ('01',1,'CARD',0,'U1')")
        Till.FRMPOS100.iSalesTrans = SalesTrans.EndOfDay
        ' The end-of-day message closes; FRMPOS130 may or may not be driven first, as its run may disable it at once.
        Dim closeMessage As Action(Of Form) = Sub(f) If TypeOf f Is FRMPOS118 Then f.Close()
        ' Two copies are given because, whichever of FRMPOS130 and FRMPOS118 gets the first step,
        ' one of them closes FRMPOS118; other forms are left alone.
        Using Drive(closeMessage, closeMessage)
            Till.FRMPOS130.ShowDialog()
        End Using
        Assert.True(Till.FRMPOS101.bEndOFDayOK, String.Join(" | ", Boxes))
        ' The log is expected to hold a start and a completion, in FLGIND order.
        Assert.Equal("STARTED (TILL),COMPLETED (TILL)", Scalar("SELECT GROUP_CONCAT(EODPROCESS ORDER BY FLGIND) FROM EODLOG WHERE CO = '01'"))
        Assert.Equal("Y", Scalar("SELECT PROCESSED FROM DTRANS"))
        ' The day's cash-up rows are cleared.
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM USERCASHUP"))
        ' The branch's STKMOVE row reaches head office tagged BR1, keeping its sold 5 and last
        ' sold date.
        Assert.Equal("BR1 A1 5.0000 2001-01-01", Scalar("SELECT CONCAT_WS(' ',SYNCBRACC,STCODE,SOLD,LASTSOLD) FROM t_tilldialogs_ho.STKMOVE"))
        Assert.Equal("BREOD", Scalar("SELECT GROUP_CONCAT(IND) FROM t_tilldialogs_ho.HOBRSYNCLOG WHERE BRACC = 'BR1'"))
    End Sub

    <Fact>
    Public Sub EndOfDayOnACommaDecimalMachineBreaksAPackIntoHalfUnits()
        ' A pack of 5 breaks into singles of 2 units (2.5 singles a pack): 6 singles short takes 3 packs, giving 7.5.
        Sql("INSERT INTO DTRANS (CO,DATE,PROCESSED) VALUES ('01',CURDATE(),'N')",
            "INSERT INTO STKMAST (CO,STCODE,DESCR1,ONHAND) VALUES ('01','PACK','PACK',10),('01','ONE','ONE',-6)",
            "INSERT INTO STKPACKLINKHD (CO,STCODE,DIRECTLINK,UNITS) VALUES ('01','PACK','Y',5)",
            "INSERT INTO STKPACKLINKDT (CO,STCODE,DESCR1,LINKCODE,POS,UNITS) VALUES ('01','PACK','ONE','ONE',1,2)",
            "INSERT INTO STKWHSEONHANDS (CO,WH,STCODE,ONHAND) VALUES ('01','W1','PACK',10),('01','W1','ONE',-6)")
        Till.FRMPOS100.iSalesTrans = SalesTrans.EndOfDay
        Dim closeMessage As Action(Of Form) = Sub(f) If TypeOf f Is FRMPOS118 Then f.Close()
        OnACommaDecimalMachine(Sub()
                                   Using Drive(closeMessage, closeMessage)
                                       Till.FRMPOS130.ShowDialog()
                                   End Using
                               End Sub)
        Assert.True(Till.FRMPOS101.bEndOFDayOK, String.Join(" | ", Boxes))
        ' Descending STCODE lists PACK, then ONE: 10 - 3 packs = 7, and -6 + 3 × 2.5 = 1.5, a half
        ' unit that must survive comma-decimal formatting.
        Assert.Equal("7.0000 1.5000", Scalar("SELECT GROUP_CONCAT(ONHAND ORDER BY STCODE DESC SEPARATOR ' ') FROM STKWHSEONHANDS"))
        ' STKMAST must end with the same on-hands as the warehouse table.
        Assert.Equal("7.0000 1.5000", Scalar("SELECT GROUP_CONCAT(ONHAND ORDER BY STCODE DESC SEPARATOR ' ') FROM STKMAST"))
    End Sub

    <Theory>
    <InlineData("pw", "S1")>
    <InlineData("nope", Nothing)>
    Public Sub StaffWithAPasswordIsTakenOnlyWithTheRightOne(password As String, rep As String)
        ' S1's password is the SHA1 of pw.
        Sql("INSERT INTO EMPMAST (CO,EMPCODE,EMPFNAME,EMPSNAME,SALES,STATUS,USRPWD) VALUES ('01','S1','BOB','SMITH','Y','A',SHA1('pw'))")
        ' Row 0 of aSalesStaff puts S1 on btnStaff1.
        Till.FRMPOS101.aSalesStaff(0, 0) = "S1" : Till.FRMPOS101.aSalesStaff(0, 1) = "BOB" : Till.FRMPOS101.aSalesStaff(0, 2) = "SMITH" : Till.FRMPOS101.aSalesStaff(0, 3) = "TRUE"
        Using Drive(Sub(f)
                        ' btnStaff1 opens the password dialog, which gets the second step while
                        ' this one waits; btnCancel then closes the staff dialog.
                        Click(f, "btnStaff1")
                        Click(f, "btnCancel")
                    End Sub,
                    Sub(f)
                        Type(f, "txtPassword", password)
                        Click(f, "btnContinue")
                    End Sub)
            Till.FRMPOS105.ShowDialog()
        End Using
        ' The right password makes S1 the sale's rep; a wrong one leaves sRepCode Nothing and
        ' shows INVALID PASSWORD.
        Assert.Equal(rep, Till.FRMPOS101.POSTrans.sRepCode)
        If rep Is Nothing Then Assert.Contains(Boxes, Function(b) b.Contains("INVALID PASSWORD"))
    End Sub
End Class
