Imports System.Data.Odbc
Imports System.IO
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.Import
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Xunit

''' <summary>
''' 010 against the MYOB ODBC stand-in (stubs/MyobOdbc/setup.sh registers the drivers and makes the
''' sample company file; MYOB_COMPANY_FILE names it when it is not at the default place). Each test
''' works on its own copy of the sample company file.
''' </summary>
Public Class MyobDbTests

    ''' <summary>
    ''' Picks the sample company file from MYOB_COMPANY_FILE, or the default path under the user
    ''' profile when that is unset or empty, and copies it into a folder named with a new GUID, so
    ''' each test writes to its own file. An empty myobp.exe is created beside it because Properties
    ''' points ApplicationPathAndFilename at that name.
    ''' </summary>
    Private Shared Function CopyOfSampleCompany() As String
        Dim sample As String = Environment.GetEnvironmentVariable("MYOB_COMPANY_FILE")
        If String.IsNullOrEmpty(sample) Then sample = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/Cyvorix/MyobSample/Sample.myo")
        Dim folder As String = Path.Combine(Path.GetTempPath(), "MyobDbTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim company As String = Path.Combine(folder, "Sample.myo")
        File.Copy(sample, company)
        File.WriteAllText(Path.Combine(folder, "myobp.exe"), String.Empty)
        Return company
    End Function

    ''' <summary>
    ''' Builds connection properties for the copied file: the MYOAU1001 driver, the Administrator
    ''' user with an empty password, and the requested access type.
    ''' </summary>
    Private Shared Function Properties(ByVal company As String, ByVal access As MyobConnectionAccessTypeEnum) As MyobFileConnectionProperties
        Dim p As New MyobFileConnectionProperties
        p.Driver = "MYOAU1001"
        p.AccessType = access
        p.Username = "Administrator"
        p.Password = ""
        p.DatafilePathAndFilename = company
        ' The application path is derived from the data file's folder, so it names the empty exe
        ' made by CopyOfSampleCompany.
        p.ApplicationPathAndFilename = Path.Combine(Path.GetDirectoryName(company), "myobp.exe")
        Return p
    End Function

    ''' <summary>
    ''' Every row gets the same card and invoice number, so a heading and its detail lines land on
    ''' one sale and tests can count sales by that number. Tax is derived from the amount: 200 gives
    ''' GST 20 and about 220 including tax.
    ''' </summary>
    Private Shared Function NewSaleRow(ByVal table As MyobTable, ByVal description As String, ByVal amount As Double) As MyobRecord
        Dim row As MyobRecord = table.NewRow
        row.Column("CardID").Value = "ACME"
        row.Column("InvoiceNumber").Value = "00000200"
        row.Column("SaleDate").Value = #3/24/2013#
        row.Column("Description").Value = description
        row.Column("AccountNumber").Value = 41000
        row.Column("ExTaxAmount").Value = amount
        row.Column("GSTAmount").Value = amount / 10
        row.Column("IncTaxAmount").Value = amount * 1.1
        row.Column("TaxCode").Value = "GST"
        row.Column("SaleStatus").Value = MyobSaleStatus.Invoice
        Return row
    End Function

    <Fact>
    Public Sub OpensCompanyFileAndReadsATable()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Read))
            conn.Open()
            Assert.Equal(13.5, conn.SchemaVersion)
            Assert.Equal("AUS", conn.CountryCode)
            ' ORDER BY fixes the row order the assertion compares against.
            Dim customers As DataTable = conn.ReadDataTable("SELECT CardIdentification, Name FROM Customers ORDER BY CardIdentification")
            Assert.Equal(New String() {"ACME", "jdoe"}, customers.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("CardIdentification"))).ToArray())
            conn.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAnEmptyRecordSet()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Read))
            conn.Open()
            ' A query matching nothing gives a record set with RecordCount 0 rather than an error.
            Assert.Equal(0, conn.ReadRecordSet("SELECT CardIdentification FROM Customers WHERE CardIdentification = 'NONE'").RecordCount)
        End Using
    End Sub

    <Fact>
    Public Sub ImportsANewTableIntoAnEmptyDataSet()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Read))
            ' The connection is handed over unopened; Import is expected to work from it as given.
            Dim import As New ImportToDataSet(conn)
            import.Tables.Add(New Table("Customers"))

            import.Import()

            ' Target is typed loosely and cast to DataSet; the imported table is named with MYOB_
            ' before the source table's name.
            Dim customers As DataTable = CType(import.Target, DataSet).Tables("MYOB_Customers")
            Assert.Equal(2, customers.Rows.Count)
            Assert.True(customers.Columns.Contains("CardIdentification"))
        End Using
    End Sub

    <Fact>
    Public Sub WritesASaleWithItsDetailLineAndReadsItBack()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Write))
            conn.Open()
            Dim table As New MyobTable(MyobSchemaVersionEnum2.Version135, MyobTableEnum.ServiceSales)
            Dim queue As New MyobWriteQueue
            Dim heading As MyobRecord = NewSaleRow(table, "Installation", 200.0)
            ' The heading is flagged as the first record of a multi-line sale and the detail
            ' points back to it through FirstMultiLineRecord; both go into one queue and are
            ' written in one WriteQueue call.
            heading.IsFirstMultiLineRecord = True
            queue.AddRecord(heading)
            Dim detail As MyobRecord = NewSaleRow(table, "Call-out fee", 50.0)
            detail.FirstMultiLineRecord = heading
            queue.AddRecord(detail)

            conn.WriteQueue(queue)

            Assert.Equal(0, conn.LastWriteErrors.Count)
            ' Two records were queued but one success is counted, since the heading and its detail
            ' make a single sale.
            Assert.Equal(1, conn.LastWriteSuccessful.Count)
            ' The ? placeholder is an ODBC positional parameter, filled by the AddWithValue below;
            ' the inner SELECT counts the sale's lines.
            Dim cmd As New OdbcCommand("SELECT s.TotalLines, s.TotalTax, s.InvoiceDate, c.CardIdentification, (SELECT count(*) FROM SaleLines l WHERE l.SaleID = s.SaleID) AS Lines FROM Sales s INNER JOIN Customers c ON c.CardRecordID = s.CardRecordID WHERE s.InvoiceNumber = ?")
            cmd.Parameters.AddWithValue("InvoiceNumber", "00000200")
            Dim sale As DataRow = conn.ReadDataTable(cmd).Rows(0)
            ' TotalLines 250 is 200 plus 50 and TotalTax 25 is 20 plus 5, each tax being a tenth
            ' of its amount; the third argument compares to six decimal places.
            Assert.Equal(250.0, CDbl(sale("TotalLines")), 6)
            Assert.Equal(25.0, CDbl(sale("TotalTax")), 6)
            Assert.Equal(#3/24/2013#, CDate(sale("InvoiceDate")))
            Assert.Equal("ACME", CStr(sale("CardIdentification")))
            Assert.Equal(2, CInt(sale("Lines")))
        End Using
    End Sub

    <Fact>
    Public Sub RefusesASaleThatBreaksItsValidatorWithTheError()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Write))
            conn.Open()
            Dim table As New MyobTable(MyobSchemaVersionEnum2.Version135, MyobTableEnum.ServiceSales)
            Dim sale As MyobRecord = NewSaleRow(table, "No customer", 10.0)
            ' Clearing CardID leaves the sale with no card to match, which its validator refuses.
            sale.Column("CardID").Value = Nothing
            sale.IsFirstMultiLineRecord = True
            Dim queue As New MyobWriteQueue
            queue.AddRecord(sale)

            ' The queue throws MyobDataException, and LastWriteErrors still holds the error
            ' afterwards for the caller to read.
            Assert.Throws(Of MyobDataException)(Sub() conn.WriteQueue(queue))

            Assert.Equal(1, conn.LastWriteErrors.Count)
            Assert.Equal(MyobErrorType.Validation, conn.LastWriteErrors(0).Type)
            Assert.Contains("All card record fields were empty", conn.LastWriteErrors(0).Description)
            ' The refused sale must leave no row behind.
            Assert.Equal(0, conn.ReadScalarInt32("SELECT count(*) FROM Sales WHERE InvoiceNumber = '00000200'"))
        End Using
    End Sub

    <Fact>
    Public Sub WritesASaleAfterALineItemWasRefusedOnItsOwn()
        Using conn As New MyobFileConnection(Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Write))
            conn.Open()
            Dim table As New MyobTable(MyobSchemaVersionEnum2.Version135, MyobTableEnum.ServiceSales)
            ' A detail row with no heading, neither flagged as first nor pointing to one, is
            ' refused with ArgumentException.
            Assert.Throws(Of ArgumentException)(Sub() conn.WriteRecord(NewSaleRow(table, "Call-out fee", 50.0)))

            Dim sale As MyobRecord = NewSaleRow(table, "Installation", 200.0)
            sale.IsFirstMultiLineRecord = True
            ' The earlier refusal leaves the connection able to write a proper single-line sale.
            conn.WriteRecord(sale)

            Assert.Equal(1, conn.ReadScalarInt32("SELECT count(*) FROM Sales WHERE InvoiceNumber = '00000200'"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAWriteLogWhoseErrorLineHasNoMessage()
        Dim log As String = Path.GetTempFileName()
        ' The first line is an error code with no message after it; the summary lines still report
        ' one skipped record.
        File.WriteAllText(log, "Error 28" & vbCrLf & "0 records imported without errors." & vbCrLf & "1 records skipped." & vbCrLf)
        Dim logger As log4net.ILog = log4net.LogManager.GetLogger("MyobDbTests")
        ' The same logger is passed for all three logging roles.
        Dim reader As New MyobWriteLogFileReader(log, New MyobTable(MyobSchemaVersionEnum2.Version135, MyobTableEnum.ServiceSales), logger, logger, logger)

        Assert.Equal(1, reader.Read().SkippedRecordsCount)
    End Sub

    <Fact>
    Public Sub ConnectionStringNamesTheDriverAndTheKeysSet()
        Dim company As String = CopyOfSampleCompany()
        Dim p As MyobFileConnectionProperties = Properties(company, MyobConnectionAccessTypeEnum.Write)
        p.Key = "DEVKEY"
        p.DuplicateInserts = MyobConnectionDuplicateInsertEnum.Reject

        Dim s As String = p.ToConnectionString()

        Assert.StartsWith("Driver={MYOAU1001}; TYPE=MYOB; SQL_LOGIN_TIMEOUT = 90; ", s)
        ' Each pair is checked with its trailing "; " so one key cannot match as the start of
        ' another; Write access maps to READ_WRITE and Reject to REJECT, and HOST_EXE_PATH is
        ' checked only for being present.
        For Each part As String In New String() {"UID=Administrator; ", "PWD=; ", "DATABASE=" & company & "; ", "KEY=DEVKEY; ", "ACCESS_TYPE=READ_WRITE; ", "INSERT_TYPE=REJECT; ", "HOST_EXE_PATH="}
            Assert.Contains(part, s)
        Next
        ' No NETWORK_PROTOCOL key is written for these properties.
        Assert.DoesNotContain("NETWORK_PROTOCOL", s)
        p.DuplicateInserts = MyobConnectionDuplicateInsertEnum.Delete
        ' Delete as the duplicate insert mode is refused when the string is built, not when it is
        ' set.
        Assert.Throws(Of MyobConnectionStringException)(Function() p.ToConnectionString())
    End Sub

    <Fact>
    Public Sub ConvertsTheDayOfMonthTermsCodeToOnDayOfMonth()
        Dim p As MyobFileConnectionProperties = Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Write)
        ' A plain ODBC connection on the same copy creates Address and Terms and adds term T1 with
        ' payment code DOM, for the converter to find by the row's TermsID.
        Using db As New OdbcConnection(p.ToConnectionString())
            db.Open()
            For Each sql As String In New String() {"CREATE TABLE Address (CardRecordID INTEGER, Location INTEGER)", "CREATE TABLE Terms (TermsID VARCHAR(5), TermsOfPaymentID VARCHAR(4), DiscountDays INTEGER, BalanceDueDays INTEGER)", "INSERT INTO Terms VALUES ('T1', 'DOM', 0, 15)"}
                Call New OdbcCommand(sql, db).ExecuteNonQuery()
            Next
        End Using
        ' Each field name, split on spaces, is paired with the table name Supplier_Cards; the row
        ' below carries only five columns.
        Dim exclusions As List(Of KeyValuePair(Of String, String)) = ("LastName CardIdentification IsInactive Picture Notes IdentifierID CustomList1ID CustomList2ID CustomList3ID CustomField1 CustomField2 CustomField3 CreditLimit TaxIDNumber PaymentNotes ABN ABNBranch VolumeDiscount PaymentMemo PurchaseLayoutID InvoiceDeliveryID PrintedForm TaxCodeID MethodOfPaymentID ExpenseAccountID PurchaseCommentID ShippingMethodID FreightTaxCodeID UseSupplierTaxCode").Split(" "c).Select(Function(f) New KeyValuePair(Of String, String)("Supplier_Cards", f)).ToList()
        Dim supplier As New DataTable
        For Each column As String In New String() {"IsIndividual", "IsInactive", "UseSupplierTaxCode", "CardRecordID", "TermsID"}
            supplier.Columns.Add(column)
        Next
        ' The columns were added without a type, so they hold strings, and each value is given as
        ' text.
        Dim row As DataRow = supplier.Rows.Add("N", "N", "N", "7", "T1")

        ' The converter gets a separate Read connection on the same company file.
        Using converter As New Cyvorix.Framework.MyobDb.Import.MYOBReadRowConverter(New MyobFileConnection(Properties(p.DatafilePathAndFilename, MyobConnectionAccessTypeEnum.Read)), MyobSchemaVersionEnum2.Version135, exclusions)
            Dim record As MyobRecord = converter.ConvertReadToWriteRow(row, Cyvorix.Framework.MyobDb.Import.MYOBReadRowConverter.ReadTableTypeEnum.Suppliers, Cyvorix.Framework.MyobDb.Import.MYOBReadRowConverter.RecordTypeEnum.UpdateRecord)
            ' The DOM code of term T1 comes out as PaymentIsDue.OnDayOfMonth.
            Assert.Equal(MyobPaymentIsDue.OnDayOfMonth, record.Item("PaymentIsDue").Value)
        End Using
    End Sub

    <Fact>
    Public Sub WriterKeepsItsSettingsWhenTheConfigurationLacksItsSection()
        Using writer As New Cyvorix.Framework.MyobDb.Integration.MyobWriter
            writer.ConnectionProperties.Username = "Administrator"
            ' The test configuration has no section for the writer, so InitialiseFromConfiguration
            ' must leave the user name set beforehand in place.
            writer.InitialiseFromConfiguration()
            Assert.Equal("Administrator", writer.ConnectionProperties.Username)
        End Using
    End Sub

    <Fact>
    Public Sub MessageQueueTransportKeepsItsLabelWhenTheConfigurationLacksItsSection()
        Using transport As New Cyvorix.Framework.MyobDb.Integration.MessageQueueTransport
            transport.MessageLabel = "Invoices"
            ' As with the writer, a missing section must leave MessageLabel as it was set.
            transport.InitialiseFromConfiguration()
            Assert.Equal("Invoices", transport.MessageLabel)
        End Using
    End Sub

    <Fact>
    Public Sub WritesToAnAccountingFileExpectedToBeAccounting()
        Dim p As MyobFileConnectionProperties = Properties(CopyOfSampleCompany(), MyobConnectionAccessTypeEnum.Write)
        Using odbc As New OdbcConnection(p.ToConnectionString())
            odbc.Open()
            ' Rewriting ProductID changes the application type the company file reports, matching
            ' ExpectedApplicationType below; the write must then go through.
            Call New OdbcCommand("UPDATE ProductInformation SET ProductID = 'MYOB Accounting'", odbc).ExecuteNonQuery()
        End Using
        p.ExpectedApplicationType = MyobApplicationEnum.Accounting
        Using conn As New MyobFileConnection(p)
            conn.Open()
            Dim sale As MyobRecord = NewSaleRow(New MyobTable(MyobSchemaVersionEnum2.Version135, MyobTableEnum.ServiceSales), "Installation", 200.0)
            sale.IsFirstMultiLineRecord = True
            conn.WriteRecord(sale)
            Assert.Equal(1, conn.ReadScalarInt32("SELECT count(*) FROM Sales WHERE InvoiceNumber = '00000200'"))
        End Using
    End Sub

End Class
