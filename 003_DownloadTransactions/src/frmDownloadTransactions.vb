' Imports bank transactions from a download file with OFX-style tags into a Jet database through
' OLE DB, doing the work on a BackgroundWorker while the form shows a progress bar. StartDownload
' reads the file, pulls the account fields, looks the account up in tblAccounts and parses each
' STMTTRN block into a string dictionary. It then updates the stored online balance and inserts
' each transaction not already present into tblRegister and tblTransactions, with a category
' chosen from merchant tables. An unknown account is either created on the spot or, through
' EverythingList and the NewAccount flag, handed to the completion handler, which opens a
' formatting dialog and reruns the import on a second worker. StartDownload must set
' ConnectionString before any database method runs, and NewAccount decides which worker receives
' progress reports.
Imports System.ComponentModel
Imports System.Configuration
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms
Imports BeanCounter

''' <summary>
''' The public methods are called from the workers' DoWork handlers; results come back to the form
''' through ReportProgress and the RunWorkerCompleted handlers.
''' </summary>
Public Class frmDownloadTransactions
    ''' <summary>
    ''' Filled through BuildEverythingList when an account is not recognised: account name, sample
    ''' transaction, account info and downloaded text, in that order. Items are appended and never
    ''' cleared.
    ''' </summary>
    Dim EverythingList As New ArrayList
    ''' <summary>
    ''' Set True by StartDownload when the account needs the formatting dialog and never reset, so
    ''' from then on progress goes to bgwTryAgain instead of bgwLoadWebFile.
    ''' </summary>
    Dim NewAccount As Boolean = False
    ''' <summary>
    ''' Empty until StartDownload fills it; each database method opens its own connection with this
    ''' string.
    ''' </summary>
    Dim ConnectionString As String = ""

    Public Sub StartDownload()
        Dim AccountInfo As Dictionary(Of String, String)
        Dim BankDetails As Dictionary(Of String, String)
        Dim AllTransactionInformation As ArrayList
        Dim sDownloadedData As String

        ' The stock setting names the database file without a folder, so it is rebuilt as a full
        ' path to the file in the executable's folder. Any other configured string is used
        ' unchanged.
        If ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=BeanCounter.mdb;" Then
            Dim BeanCounterLocation As String
            BeanCounterLocation = Path.GetDirectoryName(Application.ExecutablePath)

            Me.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            Me.ConnectionString &= BeanCounterLocation & "\BeanCounter.mdb;"
        Else
            Me.ConnectionString = ConfigurationManager.ConnectionStrings("BeanCounterDB").ConnectionString
        End If


        ' Order matters: BankDetails depends on AccountInfo, and LoadTransactionData needs both to
        ' apply bank-specific field rewrites.
        sDownloadedData = LoadWebFile()
        AccountInfo = LoadAccountInfo(sDownloadedData)
        BankDetails = LoadBankDetails(sDownloadedData, AccountInfo)
        AllTransactionInformation = LoadTransactionData(AccountInfo, BankDetails, sDownloadedData)
        ' A stored account row gives five entries, and so does a checking account created at once
        ' by BuildBankAccount. BuildBankAccount's other branch returns only AccountName, which is
        ' the Count = 1 case that defers the import to the dialog. Transactions have already been
        ' parsed either way.
        If BankDetails.Count > 1 Then 'only add transactions if it's not a new account
            UpdateBalance(sDownloadedData, AccountInfo)
            AddTransactions(AllTransactionInformation, BankDetails)
        ElseIf BankDetails.Count = 1 Then
            ' The stashed EverythingList is left for bgwDownload_RunWorkerCompleted, which reads
            ' this flag after the worker finishes.
            NewAccount = True
            Exit Sub
        End If

    End Sub

    Public Function LoadWebFile() As String
        Dim sDownloadedData As String = ""
        Dim sDownloadLocation As String = ""
        Dim objStreamReader As StreamReader

        ' Each argument overwrites the path, so the last one wins. The first argument is the
        ' executable itself, so a file passed as the only extra argument is the one read. An
        ' argument containing .vshost.exe maps to a fixed test path.
        For Each arg As String In Environment.GetCommandLineArgs
            If arg.Contains(".vshost.exe") Then
                sDownloadLocation = "C:\temp\beancounter\download.qfx"
            Else
                sDownloadLocation = arg
            End If
        Next

        ' The reader is created outside Try, so a missing file throws before the Finally is
        ' reached, and the exception ends up in the worker's e.Error.
        objStreamReader = New StreamReader(sDownloadLocation)
        Try
            sDownloadedData = objStreamReader.ReadToEnd
        Finally
            If Not objStreamReader Is Nothing Then
                objStreamReader.Dispose()
            End If
        End Try
        Return sDownloadedData
    End Function

    Public Function LoadAccountInfo(ByVal DownloadedData As String) As Dictionary(Of String, String)
        Dim AccountInfo As New Dictionary(Of String, String)

        ' Each field is the first occurrence in the whole file, searched from position 1.
        AccountInfo.Add("AccountNumber", ExtractData(DownloadedData, "<ACCTID>", 1))
        ' Commas in the bank name become spaces before it is stored or compared.
        AccountInfo.Add("BankName", ExtractData(DownloadedData, "<ORG>", 1).Replace(",", " "))
        AccountInfo.Add("BankFID", ExtractData(DownloadedData, "<FID>", 1))
        ' InStr returns a position, and any non-zero position counts as True. Bank accounts take
        ' ACCTTYPE from the file, and a credit-card block gets the fixed type CREDIT. With neither
        ' block present, the key is not added.
        If InStr(DownloadedData, "BANKACCTFROM") Then
            AccountInfo.Add("AccountType", ExtractData(DownloadedData, "<ACCTTYPE>", 1))
        ElseIf InStr(DownloadedData, "</CCACCTFROM") Then
            AccountInfo.Add("AccountType", "CREDIT")
        End If

        Return AccountInfo
    End Function
    ''' <summary>
    ''' Returns the stored settings of the first tblAccounts row matching the download. When no row
    ''' matches, it returns whatever BuildBankAccount produces, which includes prompting the user.
    ''' </summary>
    Public Function LoadBankDetails(ByVal DownloadedData As String, ByVal dicAccountInfo As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim BankDetails As New Dictionary(Of String, String)

        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            Dim SearchQuery = ""
            ' With an empty account number the match is by institution id alone, so the first
            ' account read for that institution is used.
            If dicAccountInfo("AccountNumber") <> "" Then
                SearchQuery = "SELECT * from tblAccounts WHERE cBankFID = ? AND cAccountNumber = ?"
            Else
                SearchQuery = "SELECT * from tblAccounts WHERE cBankFID = ?"
            End If
            OleConnection.Open()

            Using cmd As OleDbCommand = New OleDbCommand(SearchQuery, OleConnection)
                ' OLE DB binds ? placeholders by position, not by name, so parameters are added in
                ' placeholder order. The account number is added only when the query has its
                ' second placeholder.
                cmd.Parameters.AddWithValue("@BankFID", If(dicAccountInfo("BankFID"), ""))
                If dicAccountInfo("AccountNumber") <> "" Then
                    cmd.Parameters.AddWithValue("@AccountNumber", dicAccountInfo("AccountNumber"))
                End If
                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        BankDetails.Add("BankID", oleReader.Item("cBankID").ToString)
                        BankDetails.Add("AccountName", oleReader.Item("cAccountName").ToString)
                        BankDetails.Add("WebAddress", oleReader.Item("cWebAddress").ToString)
                        BankDetails.Add("ReverseMe", oleReader.Item("cReverseMe").ToString)
                        BankDetails.Add("RemoveText", oleReader.Item("cRemoveText").ToString)
                    Else 'Account Not Recognized
                        ' The reader and this connection stay open while BuildBankAccount runs,
                        ' including its insert through AddBankAccount on a second connection.
                        BankDetails = BuildBankAccount(DownloadedData, dicAccountInfo)
                    End If
                End Using
            End Using
        End Using
        Return BankDetails
    End Function

    ''' <summary>
    ''' Prompts for a nickname. For the hard-coded bank and checking type, the account is stored at
    ''' once with fixed settings and its BankID read back, giving the same five keys as a stored
    ''' row. Any other account gets only AccountName here, and its data are kept in EverythingList
    ''' for the formatting dialog.
    ''' </summary>
    Public Function BuildBankAccount(ByVal DownloadedData As String, ByVal AccountInfo As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim ReturnValue As New Dictionary(Of String, String)
        Dim AccountName As String
        AccountName = InputBox("Enter account nickname", "Create Account")
        ReturnValue.Add("AccountName", AccountName)
        ' And is not short-circuit, so both lookups run, and AccountInfo must contain AccountType.
        If LCase(AccountInfo("BankName")) = "u.s. bank" And LCase(AccountInfo("AccountType")) = "checking" Then
            ReturnValue.Add("WebAddress", "www.usbank.com")
            ReturnValue.Add("ReverseMe", "Yes")
            ReturnValue.Add("RemoveText", "Download from usbank.com. ")
            ' The account must be inserted before GetBankID, which reads the id back from
            ' tblAccounts by account number and institution id.
            AddBankAccount(AccountInfo, ReturnValue)
            ReturnValue.Add("BankID", GetBankID(AccountInfo("AccountNumber"), AccountInfo("BankFID")))
        Else
            BuildEverythingList(AccountInfo, AccountName, DownloadedData)
        End If
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Categorises and inserts transactions one at a time, each insert on fresh connections;
    ''' InsertTransaction skips duplicates.
    ''' </summary>
    Public Sub AddTransactions(ByVal Transactions As ArrayList, ByVal BankDetails As Dictionary(Of String, String))
        Dim i As Integer = 0
        Dim CategoryID As Integer
        Dim Transaction As Dictionary(Of String, String)

        For Each Transaction In Transactions
            CategoryID = FindCategory(Transaction)
            InsertTransaction(CategoryID, Transaction, BankDetails)
            i = i + 1
            If NewAccount = True Then
                ' i / Count is floating-point division, and the percentage is converted to Integer
                ' when passed: with 3 transactions the reports are 33, 67 and 100. An empty list
                ' never reaches the division.
                bgwTryAgain.ReportProgress((i / Transactions.Count) * 100)
            Else
                bgwLoadWebFile.ReportProgress((i / Transactions.Count) * 100)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores a new account row. The parameters follow the column order built by
    ''' InsertBankAccountString, and both methods use the same RemoveText test, so the placeholder
    ''' count matches.
    ''' </summary>
    Public Sub AddBankAccount(ByVal AccountInfo As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String))
        Dim strSQLquery As String

        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            OleConnection.Open()
            strSQLquery = InsertBankAccountString(BankDetails, AccountInfo)
            Using cmd As OleDbCommand = New OleDbCommand(strSQLquery, OleConnection)
                cmd.Parameters.AddWithValue("@AccountName", BankDetails("AccountName"))
                cmd.Parameters.AddWithValue("@WebAddress", BankDetails("WebAddress"))
                cmd.Parameters.AddWithValue("@AccountNumber", AccountInfo("AccountNumber"))
                cmd.Parameters.AddWithValue("@BankName", AccountInfo("BankName"))
                cmd.Parameters.AddWithValue("@BankFID", AccountInfo("BankFID"))
                cmd.Parameters.AddWithValue("@AccountType", AccountInfo("AccountType"))
                cmd.Parameters.AddWithValue("@ReverseMe", BankDetails("ReverseMe"))
                If Not String.IsNullOrEmpty(BankDetails("RemoveText")) Then
                    cmd.Parameters.AddWithValue("@RemoveText", BankDetails("RemoveText"))
                End If
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Skips a transaction that tblRegister already holds with the same id, amount and date.
    ''' Otherwise it writes the register row first and the tblTransactions row second, because the
    ''' second row's key is looked up from the first; the two inserts cannot swap places.
    ''' </summary>
    Public Sub InsertTransaction(ByVal CategoryID As Integer, ByVal Transaction As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String))
        Dim sSQLquery As String
        If RecordDoesNotExist(Transaction) Then
            sSQLquery = InsertTransactionString(CategoryID, Transaction, BankDetails)
            Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
                OleConnection.Open()
                Using cmd As OleDbCommand = New OleDbCommand(sSQLquery, OleConnection)
                    cmd.Parameters.AddWithValue("@TransactionID", Transaction.Item("TransactionID"))
                    cmd.Parameters.AddWithValue("@Merchant", Transaction.Item("Merchant"))
                    ' Date holds text made when ExtractDate's Date was stored in the string
                    ' dictionary under the current culture, and CDate reads it back under the same
                    ' culture.
                    cmd.Parameters.AddWithValue("@Date", CDate(Transaction.Item("Date")))
                    ' Amount is parsed with the invariant culture, so a period is the decimal
                    ' separator whatever the machine's settings.
                    cmd.Parameters.AddWithValue("@Amount", ParseNumber(Transaction.Item("Amount")))
                    cmd.Parameters.AddWithValue("@Memo", Transaction.Item("Memo"))
                    cmd.Parameters.AddWithValue("@BankID", CInt(BankDetails("BankID")))
                    cmd.Parameters.AddWithValue("@TransactionType", Transaction.Item("TransactionType"))
                    ' CheckNumber and its placeholder depend on the same key, which keeps
                    ' positions aligned with InsertTransactionString.
                    If Transaction.ContainsKey("CheckNumber") Then
                        cmd.Parameters.AddWithValue("@CheckNumber", ParseNumber(Transaction.Item("CheckNumber")))
                    End If
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' The second insert needs the register row's primary key, which
            ' InsertTransactionString2 fetches through FindPrimaryKey and writes into the SQL
            ' text.
            sSQLquery = InsertTransactionString2(CategoryID, Transaction, BankDetails)
            Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
                OleConnection.Open()
                Using cmd As OleDbCommand = New OleDbCommand(sSQLquery, OleConnection)
                    cmd.Parameters.AddWithValue("@Amount", ParseNumber(Transaction.Item("Amount")))
                    cmd.Parameters.AddWithValue("@Memo", Transaction.Item("Memo"))
                    cmd.ExecuteNonQuery()
                End Using
            End Using

        End If
    End Sub

    ''' <summary>
    ''' NumberStyles.Number allows a leading sign, a decimal point, thousands separators and
    ''' surrounding spaces, so "-1,234.50" gives -1234.50. Empty or non-numeric text throws
    ''' FormatException.
    ''' </summary>
    Private Shared Function ParseNumber(ByVal Value As String) As Decimal
        Return Decimal.Parse(Value, NumberStyles.Number, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Writes the first BALAMT value in the file as the account's online balance. It matches the
    ''' row the same way LoadBankDetails does: by institution id, plus the account number when one
    ''' was found.
    ''' </summary>
    Public Sub UpdateBalance(ByVal DownloadedData As String, ByVal dicAccountInfo As Dictionary(Of String, String))
        Dim SqlQuery As String
        Dim dBalance As Decimal = ParseNumber(ExtractData(DownloadedData, "<BALAMT>", 1))
        SqlQuery = "UPDATE tblAccounts SET cOnlineBalance = ?"
        SqlQuery &= " WHERE (cBankFID = ?)"
        If dicAccountInfo("AccountNumber") <> "" Then
            SqlQuery &= " AND (cAccountNumber = ?)"
        End If
        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            OleConnection.Open()

            Using cmd As OleDbCommand = New OleDbCommand(SqlQuery, OleConnection)
                cmd.Parameters.AddWithValue("@OnlineBalance", dBalance)
                cmd.Parameters.AddWithValue("@BankFID", If(dicAccountInfo("BankFID"), ""))
                If dicAccountInfo("AccountNumber") <> "" Then
                    cmd.Parameters.AddWithValue("@AccountNumber", dicAccountInfo("AccountNumber"))
                End If
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Walks the TRNTYPE tags in the file. Each transaction becomes a string dictionary, gets its
    ''' bank-specific rewrites, and adds to the progress, which is reported as the share of the file
    ''' read.
    ''' </summary>
    Public Function LoadTransactionData(ByVal AccountInfo As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String), ByVal DownloadedData As String) As ArrayList
        Dim TransactionInfo As New ArrayList
        ' InStr is 1-based and returns 0 when the tag is missing, so a file with no transactions
        ' starts at -1 and the loop never runs.
        Dim CurrentPosition As Integer = InStr(DownloadedData, "<TRNTYPE>") - 1
        Dim LastPosition As Integer = InStrRev(DownloadedData, "<TRNTYPE>")
        Dim dataLength As Integer = DownloadedData.Length
        Dim Transaction As Dictionary(Of String, String)

        Do While CurrentPosition >= 0
            Transaction = New Dictionary(Of String, String)
            ' Each field is searched forward from the current position, in the text up to this
            ' transaction's closing tag, so a tag it lacks gives an empty value.
            Dim TransactionEnd As Integer = InStr(CurrentPosition + 1, DownloadedData, "</STMTTRN>")
            ' Mid keeps everything up to and including the '<' of </STMTTRN>, so the transaction's
            ' last field still finds the '<' that ends its value. Without a closing tag the whole
            ' file is searched, and a missing field can be filled from a later transaction.
            Dim Record As String = If(TransactionEnd = 0, DownloadedData, Mid(DownloadedData, 1, TransactionEnd))
            Transaction.Add("TransactionType", ExtractData(Record, "<TRNTYPE>", CurrentPosition))
            Transaction.Add("Date", ExtractDate(Record, "<DTPOSTED>", CurrentPosition))
            Transaction.Add("Amount", ExtractData(Record, "<TRNAMT>", CurrentPosition))
            Transaction.Add("TransactionID", ExtractData(Record, "<FITID>", CurrentPosition))
            Dim sMerchant As String = ExtractData(Record, "<NAME>", CurrentPosition)
            ' The entity is dropped, not decoded: "A &amp; B" becomes "A  B".
            sMerchant = sMerchant.Replace("&amp;", "")
            Transaction.Add("Merchant", sMerchant)

            Dim sMemo As String = ExtractData(Record, "<MEMO>", CurrentPosition)
            sMemo = sMemo.Replace("&amp;", "")
            Transaction.Add("Memo", sMemo)
            ' Moves past this transaction's TRNTYPE, then to the next TRNTYPE. No further TRNTYPE
            ' yields -1 and ends the loop.
            CurrentPosition = CurrentPosition + Len("<TRNTYPE>")
            ' Example: a TRNTYPE starting at 101 gives CurrentPosition 100. The search restarts at
            ' 109, past this tag's '<', and a next tag at 351 sets CurrentPosition to 350.
            CurrentPosition = InStr(CurrentPosition, DownloadedData, "<TRNTYPE>") - 1

            ' Rewrites run after the position has moved on; they may replace Merchant and Memo in
            ' this dictionary.
            Transaction = CheckForBankTricks(AccountInfo, BankDetails, Transaction, DownloadedData)

            TransactionInfo.Add(Transaction)
            If NewAccount = True Then
                ' Progress is the next transaction's offset as a percentage of the file length, so
                ' an offset of 350 in 7000 characters reports 5. After the last transaction the
                ' offset is -1, and 0 is reported.
                bgwTryAgain.ReportProgress((CurrentPosition / dataLength) * 100)
            ElseIf NewAccount = False Then
                bgwLoadWebFile.ReportProgress((CurrentPosition / dataLength) * 100)
            End If
        Loop

        Return TransactionInfo
    End Function

    ''' <summary>
    ''' Returns the text after the first FieldName at or after the 1-based CurrentPosition, up to
    ''' the next '&lt;', with CRLF breaks and tabs removed and spaces kept. The value needs a '&lt;'
    ''' after it. Example: for &lt;TRNAMT&gt;, then -12.50, a CRLF and &lt;FITID&gt;, the '&lt;' is
    ''' 9th after the tag, so 8 characters are taken and the break removed, leaving -12.50.
    ''' </summary>
    Public Function ExtractData(ByVal DownloadedData As String, ByVal FieldName As String, ByVal CurrentPosition As Integer) As String
        Dim ExtractedText As String = ""
        Dim dataLength As Integer
        Dim namePosition As Integer = InStr(CurrentPosition, DownloadedData, FieldName)
        ' A tag that is not there gives an empty value.
        If namePosition = 0 Then Return ""

        ' dataLength is the absolute position of that '<', so dataLength - namePosition equals the
        ' number of value characters before it.
        dataLength = InStr(Mid(DownloadedData, namePosition + Len(FieldName)), "<") + namePosition - 1
        ExtractedText = Mid(DownloadedData, namePosition + Len(FieldName), dataLength - namePosition)

        If InStr(ExtractedText, vbCrLf) Then
            ExtractedText = ExtractedText.Replace(vbCrLf, "")
        End If

        If InStr(ExtractedText, Environment.NewLine) Then
            ExtractedText = ExtractedText.Replace(Environment.NewLine, "")
        End If

        If InStr(ExtractedText, vbTab) Then
            ExtractedText = ExtractedText.Replace(vbTab, "")
        End If

        DownloadedData = Mid(DownloadedData, dataLength)

        Return ExtractedText
    End Function

    ''' <summary>
    ''' Reads the leading YYYYMMDD and rebuilds it as "MM/DD/YYYY", ignoring any time part. It is
    ''' read in that order whatever the current culture.
    ''' </summary>
    Public Function ExtractDate(ByVal DownloadedData As String, ByVal FieldName As String, ByVal CurrentPosition As Integer) As Date
        Dim ExtractedText As String
        Dim namePosition As Integer
        Dim valueStart As Integer
        Dim ReturnDate As Date
        Dim dataLength As Integer

        namePosition = InStr(CurrentPosition, DownloadedData, FieldName)
        dataLength = InStr(Mid(DownloadedData, namePosition + Len(FieldName)), "<") + namePosition - 1
        valueStart = namePosition + Len(FieldName)
        ' Counted from the value start: four year digits, then two for the month and two for the
        ' day. ParseExact throws FormatException unless they form a real calendar day.
        ExtractedText = Mid(DownloadedData, valueStart + 4, 2) & "/" & Mid(DownloadedData, valueStart + 6, 2) & "/" & Mid(DownloadedData, valueStart, 4)
        ReturnDate = Date.ParseExact(ExtractedText, "MM/dd/yyyy", CultureInfo.InvariantCulture)

        DownloadedData = Mid(DownloadedData, dataLength)
        Return ReturnDate
    End Function

    ''' <summary>
    ''' Keyword matches from tblNationalMerchants come first, an exact tblLocalMerchants match
    ''' overrides them, and CheckSpecials then adjusts by amount. Merchant "?" skips all lookups. A
    ''' zero from any path becomes 1, so the result is never 0.
    ''' </summary>
    Public Function FindCategory(ByVal Transaction As Dictionary(Of String, String)) As Integer
        Dim CategoryID As Integer

        If Transaction("Merchant") <> "?" Then
            CategoryID = CheckNationalMerchants(Transaction)
            CategoryID = FindCategoryByMerchantName(Transaction, CategoryID)
            CategoryID = CheckSpecials(CategoryID, Transaction)
        Else
            CategoryID = 0
        End If


        If CategoryID = 0 Then
            CategoryID = 1
        End If
        Return CategoryID
    End Function

    ''' <summary>
    ''' Keeps the incoming CategoryID unless a row's merchant name equals the whole Merchant text;
    ''' in that case the first such row's category replaces it.
    ''' </summary>
    Public Function FindCategoryByMerchantName(ByVal Transaction As Dictionary(Of String, String), ByVal CategoryID As Integer) As Integer
        Dim strSQLquery As String
        strSQLquery = "SELECT cCategoryID, cMerchantName FROM tblLocalMerchants WHERE cMerchantName = ?"

        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)

            Using cmd As OleDbCommand = New OleDbCommand(strSQLquery, OleConnection)
                cmd.Parameters.AddWithValue("@MerchantName", Transaction.Item("Merchant"))
                OleConnection.Open()

                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        ' The category is read as text and converted to Integer on assignment.
                        CategoryID = oleReader.Item("cCategoryID").ToString
                    End If
                End Using
            End Using
        End Using
        Return CategoryID
    End Function

    ''' <summary>
    ''' Builds the tblRegister insert. cAccepted is always the literal 'No', and seven positional
    ''' placeholders follow in the order InsertTransaction adds its parameters. A non-zero category
    ''' is written into the SQL as a number rather than bound. From FindCategory the category is
    ''' never 0, so that path always includes cCategoryID.
    ''' </summary>
    Public Function InsertTransactionString(ByVal Category As Integer, ByVal Transaction As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String)) As String
        Dim strSQL As String = ""

        strSQL = "INSERT INTO tblRegister("
        strSQL &= "cAccepted, cTransactionID, cMerchant, cDate, cAmount, cMemo, cBankID, cTransactionType"
        If Transaction.ContainsKey("CheckNumber") Then
            strSQL &= ", cCheckNumber"
        End If
        If Not Category = 0 Then
            strSQL &= ", cCategoryID"
        End If
        strSQL &= ") Values("
        strSQL &= "'No'"
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ", ?"
        If Transaction.ContainsKey("CheckNumber") Then
            strSQL &= ", ?"
        End If
        If Not Category = 0 Then
            strSQL &= ", " & Category
        End If
        strSQL &= ")"

        Return strSQL
    End Function

    ''' <summary>
    ''' Builds the tblTransactions insert. The register row's key and the category are written as
    ''' literal numbers, and two placeholders take the amount and memo, bound in that order by
    ''' InsertTransaction.
    ''' </summary>
    Public Function InsertTransactionString2(ByVal Category As Integer, ByVal Transaction As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String)) As String
        Dim strSQL As String = ""

        strSQL = "INSERT INTO tblTransactions("
        strSQL &= "cTransactionID, cCategoryID, cAmount, cMemo"

        If Transaction.ContainsKey("CheckNumber") Then
            strSQL &= ", cCheckNumber"
        End If
        strSQL &= ") Values("
        ' FindPrimaryKey returns 0 when no register row matches.
        strSQL &= FindPrimaryKey(Transaction)
        strSQL &= ", " & Category
        strSQL &= ", ?"
        strSQL &= ", ?"
        strSQL &= ")"

        Return strSQL
    End Function

    ''' <summary>
    ''' Finds the tblRegister key by transaction id and amount only. When several rows match, the
    ''' first row read is used; no match gives 0.
    ''' </summary>
    Public Function FindPrimaryKey(ByVal Transaction As Dictionary(Of String, String)) As Integer
        Dim strSQLquery As String
        Dim PrimaryKey As Integer
        strSQLquery = "SELECT cPrimaryKey from tblRegister WHERE (cTransactionID = ?)"
        strSQLquery &= " AND (cAmount = ?)"
        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            OleConnection.Open()

            Using cmd As OleDbCommand = New OleDbCommand(strSQLquery, OleConnection)
                cmd.Parameters.AddWithValue("@TransactionID", Transaction.Item("TransactionID"))
                cmd.Parameters.AddWithValue("@Amount", ParseNumber(Transaction.Item("Amount")))
                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        ' cPrimaryKey is converted to Integer on assignment.
                        PrimaryKey = oleReader.Item("cPrimaryKey")
                    End If
                End Using
            End Using
        End Using
        Return PrimaryKey
    End Function

    ''' <summary>
    ''' Reads every row of tblNationalMerchants and checks whether its keyword occurs anywhere in
    ''' the merchant text. The loop does not stop at a match, so the last matching row read decides;
    ''' no match returns 0.
    ''' </summary>
    Public Function CheckNationalMerchants(ByVal Transaction As Dictionary(Of String, String)) As Integer
        Dim CategoryID As Integer

        Using dbConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            Using dbCommand As OleDbCommand = New OleDbCommand("SELECT * FROM tblNationalMerchants", dbConnection)
                dbConnection.Open()

                Using dbReader As OleDbDataReader = dbCommand.ExecuteReader
                    Do While dbReader.Read
                        If InStr(Transaction("Merchant"), dbReader("cKeyword").ToString) Then
                            CategoryID = dbReader("cCategoryId").ToString
                        End If
                    Loop
                End Using
            End Using
        End Using
        Return CategoryID
    End Function
    ''' <summary>
    ''' A transaction counts as present when tblRegister has a row with the same id, amount and
    ''' date. An id repeated with a different amount or date is inserted again.
    ''' </summary>
    Public Function RecordDoesNotExist(ByVal Transaction As Dictionary(Of String, String)) As Boolean
        Dim strSQLquery As String
        strSQLquery = "Select * from tblRegister WHERE "
        strSQLquery &= "(cTransactionID = ?)"
        strSQLquery &= "AND (cAmount = ?)"
        strSQLquery &= "AND (cDate = ?)"

        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            OleConnection.Open()

            Using cmd As OleDbCommand = New OleDbCommand(strSQLquery, OleConnection)
                cmd.Parameters.AddWithValue("@TransactionID", Transaction.Item("TransactionID"))
                cmd.Parameters.AddWithValue("@Amount", ParseNumber(Transaction.Item("Amount")))
                cmd.Parameters.AddWithValue("@Date", CDate(Transaction.Item("Date")))
                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        ' Returning inside the Using blocks still disposes the reader, command and
                        ' connection.
                        Return False
                    Else
                        Return True
                    End If
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns the stored cBankID of the first row matching account number and institution id. It
    ''' returns Nothing when no row matches or the value is DBNull. Null arguments are sent as empty
    ''' strings.
    ''' </summary>
    Public Function GetBankID(ByVal AccountNumber As String, ByVal BankFID As String) As Object
        Dim strSQLquery As String

        strSQLquery = "SELECT cBankID FROM tblAccounts WHERE cAccountNumber = ?"
        strSQLquery &= " AND cBankFID = ?"
        Using OleConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            OleConnection.Open()

            Using cmd As OleDbCommand = New OleDbCommand(strSQLquery, OleConnection)
                cmd.Parameters.AddWithValue("@AccountNumber", If(AccountNumber, ""))
                cmd.Parameters.AddWithValue("@BankFID", If(BankFID, ""))
                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        If IsDBNull(oleReader("cBankID")) = False Then
                            Return oleReader("cBankID")
                        End If
                    End If
                End Using
            End Using
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' The completion handler reads EverythingList by position, so the order of these Adds must
    ''' not change. The returned dictionary is always empty.
    ''' </summary>
    Public Function BuildEverythingList(ByVal AccountInfo As Dictionary(Of String, String), ByVal AccountName As String, ByVal DownloadedData As String) As Dictionary(Of String, String)
        Dim sampleTrans As Dictionary(Of String, String)
        Dim ReturnValue As New Dictionary(Of String, String)

        sampleTrans = GetSampleTransaction(DownloadedData)
        EverythingList.Add(AccountName)
        EverythingList.Add(sampleTrans)
        EverythingList.Add(AccountInfo)
        EverythingList.Add(DownloadedData)

        Return ReturnValue
    End Function

    ''' <summary>
    ''' MEMO and NAME are each the first in the whole file, found independently, so when a
    ''' transaction lacks a memo the two values can come from different transactions.
    ''' </summary>
    Public Function GetSampleTransaction(ByVal DownloadedData As String) As Dictionary(Of String, String)
        Dim ReturnValue As New Dictionary(Of String, String)

        ReturnValue.Add("Memo", ExtractData(DownloadedData, "<MEMO>", 1))
        ReturnValue.Add("Merchant", ExtractData(DownloadedData, "<NAME>", 1))

        Return ReturnValue
    End Function

    ''' <summary>
    ''' The column list and the placeholders grow together: seven always, plus cRemoveText when
    ''' RemoveText has text. AddBankAccount adds its parameters in this column order.
    ''' </summary>
    Public Function InsertBankAccountString(ByVal BankDetails As Dictionary(Of String, String), ByVal AccountInfo As Dictionary(Of String, String)) As String
        Dim ReturnValue As String = ""

        ReturnValue = "INSERT INTO tblAccounts("
        ReturnValue &= "cAccountName, cWebAddress, cAccountNumber, cBankName, cBankFID, cType, cReverseMe"
        If Not String.IsNullOrEmpty(BankDetails("RemoveText")) Then
            ReturnValue &= ", cRemoveText"
        End If
        ReturnValue &= ") VALUES("
        ReturnValue &= "?"
        ReturnValue &= ", ?"
        ReturnValue &= ", ?"
        ReturnValue &= ", ?"
        ReturnValue &= ", ?"
        ReturnValue &= ", ?"
        ReturnValue &= ", ?"

        If Not String.IsNullOrEmpty(BankDetails("RemoveText")) Then
            ReturnValue &= ", ?"
        End If

        ReturnValue &= ")"

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Adjusts a category by its name and the amount. A fuel category above -10 becomes 0, which
    ''' FindCategory turns into 1. An eating-out category above -10 moves to the category named
    ''' "Food: Eating Out: Low". An id with no tblCategories row, such as 0, leaves the category
    ''' unchanged.
    ''' </summary>
    Public Function CheckSpecials(ByVal CategoryID As Integer, ByVal Transaction As Dictionary(Of String, String)) As Integer
        ' CategoryID is an Integer, so it is joined into the SQL text directly.
        Dim strSql As String = "SELECT * FROM tblCategories WHERE cID = " & CategoryID
        Dim CategoryName As String = ""

        Using dbConnection As OleDbConnection = New OleDbConnection(ConnectionString)
            dbConnection.Open()
            Using cmd As OleDbCommand = New OleDbCommand(strSql, dbConnection)
                Using oleReader As OleDbDataReader = cmd.ExecuteReader
                    If oleReader.Read Then
                        If Not IsDBNull(oleReader("cCategoryName")) Then
                            CategoryName = oleReader("cCategoryName")
                        End If
                    End If
                End Using
            End Using
        End Using

        If CategoryName <> "" Then
            ' The amount is converted to Integer with banker's rounding. So -9.50 and -9.60 become
            ' -10 and keep the category, while -9.40 becomes -9 and is adjusted. Positive amounts
            ' are always above -10.
            Dim Amount As Integer = ParseNumber(Transaction("Amount"))
            'check the Auto Fuel category.
            If InStr(CategoryName, "Auto: Fuel") <> 0 Then
                If Amount > -10 Then
                    CategoryID = 0
                End If
            End If

            ' The Low category's own name also contains "Food: Eating Out", so for small amounts
            ' it is looked up again by name.
            If CategoryName.Contains("Food: Eating Out") Then
                If Amount > -10 Then
                    CategoryID = BusinessLogic.CategoryIdByName("Food: Eating Out: Low", Application.ExecutablePath)
                End If

            End If
        End If
        Return CategoryID
    End Function

    ''' <summary>
    ''' Changes the given dictionary and returns it. For the hard-coded checking case, a CHECK entry
    ''' gets merchant "?" and an empty memo, and every other entry is reversed. For the hard-coded
    ''' credit case, the memo is cleared. Any other account is reversed only when it is stored (more
    ''' entries than the lone AccountName) and its ReverseMe reads "yes" in any letter case.
    ''' </summary>
    Public Function CheckForBankTricks(ByVal AccountInfo As Dictionary(Of String, String), ByVal BankDetails As Dictionary(Of String, String), ByVal Transaction As Dictionary(Of String, String), ByVal DownloadedData As String) As Dictionary(Of String, String)
        'Special case for U.S. Bank Checking Accounts

        If LCase(AccountInfo("BankName")) = "u.s. bank" And LCase(AccountInfo("AccountType")) = "checking" Then

            If Transaction("Merchant") = "CHECK" Then
                ' "?" is the marker FindCategory checks to skip category lookup.
                Transaction("Merchant") = "?"
                Transaction.Remove("Memo")
                Transaction.Add("Memo", "")

            Else
                ' A stored row and BuildBankAccount's checking branch both supply the RemoveText
                ' that ReverseFields reads.
                Transaction = ReverseFields(BankDetails, Transaction)
            End If

        ElseIf LCase(AccountInfo("BankName")) = "citigroup" And LCase(AccountInfo("AccountType")) = "credit" Then
            Transaction.Remove("Memo")
            Transaction.Add("Memo", "")
        ElseIf BankDetails.Count > 1 Then
            Dim Needed As String
            Needed = LCase(BankDetails("ReverseMe"))

            If Needed = "yes" Then
                Transaction = ReverseFields(BankDetails, Transaction)
            End If
        End If
        Return Transaction
    End Function

    ''' <summary>
    ''' Moves the memo into the merchant slot and leaves the memo empty, after deleting every
    ''' occurrence of RemoveText from it. With RemoveText "XYZ ", the memo "XYZ SHOP 12" becomes
    ''' merchant "SHOP 12". FEE entries keep their merchant unchanged and get an empty memo, with no
    ''' text removed.
    ''' </summary>
    Public Function ReverseFields(ByVal BankDetails As Dictionary(Of String, String), ByVal Transaction As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim sMerchant As String
        Dim sMemo As String

        sMemo = Transaction("Memo")
        sMerchant = ""
        If Transaction("TransactionType") = "FEE" Then
            sMemo = Transaction("Merchant")
            sMerchant = ""
        ElseIf Not String.IsNullOrEmpty(BankDetails("RemoveText")) Then
            sMemo = sMemo.Replace(BankDetails("RemoveText"), "")
        End If
        Transaction.Remove("Merchant")
        Transaction.Remove("Memo")
        Transaction.Add("Merchant", sMemo)
        Transaction.Add("Memo", sMerchant)

        Return Transaction
    End Function

    ''' <summary>
    ''' The timer animates the bar while the first worker runs StartDownload.
    ''' </summary>
    Private Sub frmDownloadTransactions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrProgressBar.Enabled = True
        bgwLoadWebFile.RunWorkerAsync()
    End Sub

    Private Sub bgwDownload_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadWebFile.DoWork
        StartDownload()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after the first worker ends, with any exception from StartDownload in
    ''' e.Error. For a deferred new account, the first three stashed items are read back by position
    ''' and passed to the formatting dialog. After the dialog closes, the bar is reset and the whole
    ''' import is repeated on bgwTryAgain.
    ''' </summary>
    Private Sub bgwDownload_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadWebFile.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            ShowFailure(e.Error)
        ElseIf NewAccount Then
            Dim accountName As String = ""
            Dim sampleTransaction As New Dictionary(Of String, String)
            Dim accountInfo As New Dictionary(Of String, String)
            Dim counter As Integer
            ' counter starts at 0 by default, and items past index 2 are ignored.
            For Each Thing As Object In EverythingList
                Select Case counter
                    Case 0
                        accountName = Thing
                    Case 1
                        sampleTransaction = Thing
                    Case 2
                        accountInfo = Thing
                End Select
                counter = counter + 1
            Next
            ' GetSampleTransaction always adds the Memo and Merchant keys read here.
            Dim frmFormatTransactions As New frmFormatTransactions(ConnectionString, accountInfo, accountName, sampleTransaction("Memo"), sampleTransaction("Merchant"))
            frmFormatTransactions.ShowDialog(Me)
            pbDownload.Value = 0
            bgwTryAgain.RunWorkerAsync()


        Else
            Me.Text = "Completed!"
            pbDownload.Value = 100

        End If


    End Sub
    ''' <summary>
    ''' Until the value reaches 100, each tick steps the bar and wraps from 99 to 0, giving a moving
    ''' bar. Once the completion handler sets 100, the timer stops. Worker reports set the value
    ''' directly, and the ticks continue from there.
    ''' </summary>
    Private Sub tmrProgressBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProgressBar.Tick
        If pbDownload.Value = 100 Then
            tmrProgressBar.Enabled = False


        Else
            If pbDownload.Value = 99 Then
                pbDownload.Value = 0
            End If
            pbDownload.Value += 1
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, so the bar can be set directly from worker reports.
    ''' </summary>
    Private Sub bgwLoadWebFile_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwLoadWebFile.ProgressChanged
        pbDownload.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Repeats StartDownload's steps after the formatting dialog. NewAccount is still True, so
    ''' progress from LoadTransactionData and AddTransactions goes to this worker.
    ''' </summary>
    Private Sub bgwTryAgain_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTryAgain.DoWork
        Dim sDownloadedData As String
        Dim AccountInfo As Dictionary(Of String, String)
        Dim BankDetails As Dictionary(Of String, String)
        Dim AllTransactionInformation As ArrayList


        sDownloadedData = LoadWebFile()
        AccountInfo = LoadAccountInfo(sDownloadedData)
        BankDetails = LoadBankDetails(sDownloadedData, AccountInfo)
        AllTransactionInformation = LoadTransactionData(AccountInfo, BankDetails, sDownloadedData)
        ' Unlike StartDownload's Count > 1 test, any non-empty result passes here.
        ' InsertTransaction reads BankID, which a stored tblAccounts row supplies.
        If BankDetails.Count > 0 Then 'only add transactions if it's not a new account
            UpdateBalance(sDownloadedData, AccountInfo)
            AddTransactions(AllTransactionInformation, BankDetails)
        End If
    End Sub
    ''' <summary>
    ''' Errors from the rerun are shown the same way as those from the first pass.
    ''' </summary>
    Private Sub bgwTryAgain_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTryAgain.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            ShowFailure(e.Error)
        Else
            Me.Text = "Completed!"
            pbDownload.Value = 100
        End If
    End Sub

    ''' <summary>
    ''' Either worker stopped with an error: the bar stops short of full and the error is shown.
    ''' </summary>
    Private Sub ShowFailure(ByVal ImportError As Exception)
        ' Stopping the timer keeps the tick handler from moving the bar after the failure.
        tmrProgressBar.Enabled = False
        Me.Text = "Failed!"
        MessageBox.Show(ImportError.Message, Me.Text)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, like the first worker's progress handler.
    ''' </summary>
    Private Sub bgwTryAgain_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwTryAgain.ProgressChanged
        pbDownload.Value = e.ProgressPercentage
    End Sub
End Class
