''' <summary>
''' Read-only dialog that lists the release history. The rows are built in code when the form loads,
''' not read from a file, so adding a release means adding a line to the Load handler. The grid
''' layout, with its three columns, their widths and the date format, lives in the designer file.
''' </summary>
Public Class frmVersionHistory

    Private _ReleaseLog As New System.Text.StringBuilder
    ''' <summary>
    ''' Builds a new dsVersion on every load and binds it once, after the last row is added. Rows
    ''' are shown in the order they are added, so the list reads newest first only because each new
    ''' release goes at the top. Dates cannot restore that order: nine releases share 24/09/2018 and
    ''' three share 05/03/2019.
    ''' </summary>
    Private Sub frmVersionHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dataset exists only in this local variable, and once it is assigned as the grid's
        ' DataSource only the grid holds it. No other method of the form reads these rows, so they
        ' last only as long as the grid stays bound to them.
        Dim ds As New dsVersion
        ' After AddVersionRow the row is attached, so vRow still points at a live table row. Each
        ' entry must therefore start by reassigning vRow from NewVersionRow. Setting Version or
        ' _Date first would overwrite the release just added instead of creating a new one.
        Dim vRow As dsVersion.VersionRow = Nothing
        Dim sb As System.Text.StringBuilder = Nothing
        ' Chr maps codes above 127 through the machine's ANSI code page, so the bullet glyph
        ' depends on the system locale. Under Windows-1252 it is a middle dot.
        Dim Bullet As String = Chr(183) + " "

        ' One line per release, add a line or a list in the case of more than one item per release.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.7" : vRow._Date = #9/19/2019# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Minor update") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Date literals are always month/day/year whatever the locale, while the Date column
        ' displays dd/MM/yyyy. For example, #3/5/2019# is 5 March 2019 and shows as 05/03/2019.
        ' Each row is detached until AddVersionRow, so all fields must be set before that call.
        ' Every entry follows the same order: new row, version, date, fresh StringBuilder, one
        ' AppendLine per item, Details, add.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.6" : vRow._Date = #3/5/2019# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Minor update") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' AppendLine ends every item with a line break, so every Details value also ends in one.
        ' Here the stored text is the two-character bullet, the 18-character note and the
        ' two-character newline, 22 characters in all.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.5" : vRow._Date = #3/5/2019# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "CW clientId update") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The colons are statement separators, so each of these lines is one complete, independent
        ' entry. Moving a whole line up or down changes only where that release appears in the
        ' list.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.4" : vRow._Date = #3/5/2019# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Jobnumber fix") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Day 24 cannot be a month, so writing this date day-first as #24/09/2018# fails to
        ' compile. A day of 12 or less written day-first compiles without complaint as a different
        ' date: #05/03/2019# would become 3 May.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.3" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Minor bug fix.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Leading zeros in date literals are optional. #09/24/2018# and #9/24/2018# are the same
        ' value, and so are the mixed forms used further down the list.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.2" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Update to licensing.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.1" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Minor bug fix.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.7.0.0" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Self help update.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.6.0.2" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Bug fix.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.6.0.1" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Updates to velriren V2.5Api.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.6.0.0" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Updates to velriren V2.5Api.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.5.0.0" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Updates to Discount calculations.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Where this note wraps depends on the Details column width set in the designer. A wider
        ' column gives it fewer lines and a shorter row.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.4.0.0" : vRow._Date = #09/24/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Updates to the Cyvorix Licensing Service Validations.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' #09/14/2018# is 14 September and shows as 14/09/2018, ten days before the nine releases
        ' added above it.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.3.0.0" : vRow._Date = #09/14/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Upgraded to TLS1.2.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The apostrophe in "supplier's" is plain text inside the double-quoted string. It does
        ' not start a comment, because only an apostrophe outside quotes does that.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.9.0" : vRow._Date = #05/25/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Resolve issue with exporting PO using supplier's invoice date.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.8.0" : vRow._Date = #05/07/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Control of invalid characters in invoice line descriptions") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.7.0" : vRow._Date = #01/15/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Update License link") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' #01/05/2018# is 5 January 2018 and displays as 05/01/2018. Read day-first, the literal
        ' would look like 1 May, which is why the literal's order matters.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.6.2" : vRow._Date = #01/05/2018# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Generic updates") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' This is the last four-part version in the list; every row added after it uses a
        ' three-part string.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.6.1" : vRow._Date = #08/25/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "WyBuild AutomaticUpdate") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The version is free text, so a three-part number can follow a four-part one. Long notes
        ' like this stay on one line in code and wrap in the grid, because of the row sizing set
        ' in InitializeLayout.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.6" : vRow._Date = #08/11/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Truncate Item Number if more than 30 characters and Fix: PO date is not being used if the Vendor/Supplier Invoice date is blank and the date defaults to 01/01/1800") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.5" : vRow._Date = #06/16/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Updated config setting for Invoice Detail Option") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.4" : vRow._Date = #04/26/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix for Export config setting - update myob items.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.3" : vRow._Date = #04/04/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "New Config Export setting to activate/deactivate the inclusion of Credits generated in Velriren as part of Payments.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.2" : vRow._Date = #03/03/2017# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Resolve issue with wrong sign in the total amount of invoices returned by Velriren.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' #10/28/2016# shows as 28/10/2016. Because 28 cannot be a month, this literal could not
        ' be mistaken for a day-first date.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.1" : vRow._Date = #10/28/2016# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Resolve issue with vendor supplier number.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' A Details value can hold several sentences on one line. Only AppendLine adds a line
        ' break, so this two-sentence note is still a single bulleted item.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.2.0" : vRow._Date = #09/30/2016# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support for MYOB version 19.13. If you upgrade to this version, you will need to select v19.13 in the MYOB connection properties in the Configuration screen.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' #09/7/2016# mixes a two-digit month with a one-digit day. Both forms are accepted, and
        ' the value shows as 07/09/2016, 7 September.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.8" : vRow._Date = #09/7/2016# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support for part shipping: purchase orders are now split per packing slip. The packing slip number can be exported into the Supplier Inv # field in the PO in MYOB. See new Export Setting.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.7" : vRow._Date = #07/12/2016# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support for the new purchase and freight tax acmounts in Velriren.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.6" : vRow._Date = #12/16/2015# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix for taxability of credit memos") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.5" : vRow._Date = #07/28/2015# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Backward version compatibility for the ItemTaxable field in the transaction detail field of CW.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.4" : vRow._Date = #05/12/2015# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix field mappings for service purchase freight on NZ edition.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.3" : vRow._Date = #03/10/2015# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Enforce validation of invoice and payment dates when fetching from MYOB to export to Velriren.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.2" : vRow._Date = #10/23/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Revert changes about the Invoice Detail Option (Default/Condensed/Detailed) after Velriren had rolled those changes back to the original Summarised/Detailed in their API.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.1" : vRow._Date = #10/14/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Backwards compatibility with the previous version of the Velriren API about the options to summarise invoices.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The code does not check that dates follow version order; a date only has to be a valid
        ' calendar day, and whatever is entered is what the grid shows.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.1.0" : vRow._Date = #10/10/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Adjust calculation of quantities for service items of an invoice. Avoid negative quantities.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Single-digit parts sort correctly as text, so "2.0.9" falls before "2.1.0" under a
        ' header sort. The mismatch only appears once a part reaches two digits, as in the 1.3.x
        ' rows below.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.9" : vRow._Date = #10/09/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "No longer requiring ODBC activation.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.8" : vRow._Date = #10/02/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support new invoice detail options: Default, Condensed and Detailed.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.7" : vRow._Date = #05/20/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Stop launching this application as an administrator. This will have to be set up manually if required.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.6" : vRow._Date = #05/14/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix mapping of purchase order vendors for multiple contacts") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.5" : vRow._Date = #05/09/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix mapping of supplier card Id for purchases when using a prefix for the card Id") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.4" : vRow._Date = #04/29/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Properly remove new line characters from invoice descriptions") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.3" : vRow._Date = #04/17/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix Non GST amount field mapping for NZ expenses") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.2" : vRow._Date = #04/15/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Patch for freight component on purchases.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' A release with several items gets one AppendLine per item, each with its own bullet.
        ' Details then holds line breaks, which appear as separate lines only because the Details
        ' column is multi-line.
        vRow = ds.Version.NewVersionRow : vRow.Version = "2.0.1" : vRow._Date = #04/09/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support for Windows Server 2012 and Windows 8.") : sb.AppendLine(Bullet & "Fix mapping of freight amounts for NZ.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The list moves from 2.0.1 straight to 1.4.7. Gaps between version numbers are fine,
        ' since each row stands alone and nothing checks the sequence. #03/04/2014# is 4 March and
        ' shows as 04/03/2014.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.7" : vRow._Date = #03/04/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix on the scollbars on the invoice payment screen.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' #1/30/2014# has a one-digit month and is still read month first, as 30 January 2014,
        ' shown as 30/01/2014.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.6" : vRow._Date = #1/30/2014# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support credits applied to invoices to include in the paid amount back into CW.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.5" : vRow._Date = #12/23/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support for Credit Memos: Export with the right sign.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.4" : vRow._Date = #12/16/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "License Service updated.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.3" : vRow._Date = #11/11/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Properly validate when item description are coming longer than 255 characters and show message indicating there is an option to truncate.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.2" : vRow._Date = #11/01/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Adding configuration option to truncate item descriptions to comply with MYOB's Item Description maximum character limit.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.4.1" : vRow._Date = #09/20/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Internal changes in the license validations.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Text order agrees with version order here: "1.3.36" and "1.4.1" differ first at the
        ' third character, and '3' sorts before '4'.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.36" : vRow._Date = #08/19/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "User Manual is now online instead of being a downloadable PDF file. Accessible from the Help menu.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' The # inside this string is ordinary text. Outside quotes it would delimit a date
        ' literal.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.35" : vRow._Date = #08/05/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Option to show time details such as ticket # To do this untick the Invoice Summary Only option on the Configuration Screen.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Three AppendLine calls give Details three bullet lines and three line breaks, counting
        ' the one after the last item. With the row sizing set in InitializeLayout, the row grows
        ' to show all three.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.34" : vRow._Date = #07/25/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "New Payment Term mapping to exactly match those in MYOB.") : sb.AppendLine(Bullet & "Option to select the invoice and purchase layout now available on the main screen.") : sb.AppendLine(Bullet & "Display total amount of transactions exported.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' A double quote inside a note would have to be written twice, as "", to stay inside the
        ' string literal; the single quotes used here need no escaping.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.33" : vRow._Date = #07/01/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Match invoices with customers by the Account code instead of by name. Fixes error reading as 'Child row has multiple parents'.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Four items in one release produce four bullet lines in one cell. The row grows to fit
        ' them instead of taking the height of a single-line row.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.32" : vRow._Date = #06/27/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Exporting of Freight Amount of Purchases to MYOB (available on CW 2013.1).") : sb.AppendLine(Bullet & "Apply correct taxability on products when the invoice was set as non taxable even if products are by default taxable.") : sb.AppendLine(Bullet & "Support returns and credits on the exporting of invoice payments from MYOB into VelriRen.") : sb.AppendLine(Bullet & "Show the unit cost instead of the unit price on the unposted inventory list.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.31" : vRow._Date = #05/22/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Split the configuration settings into two tabs to support low resolution monitors.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.30" : vRow._Date = #05/21/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Support to export invoice payments to VelriRen for overpaid invoices in MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.29" : vRow._Date = #04/04/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "New option to use the supplier's invoice date instead of the purchase order date for exported procurements.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.28" : vRow._Date = #02/19/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix tax rounding when exporting to MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.27" : vRow._Date = #02/11/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix accuracy of the PO Date.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.26" : vRow._Date = #02/08/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix issue with newly introduced column in the CW API.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.25" : vRow._Date = #01/22/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Optimise validation of job numbers for a speedy access to MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.24" : vRow._Date = #01/17/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix issue with $0.00 invoices.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.23" : vRow._Date = #01/10/2013# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Purchase Order Vendor Number is now exporting to MYOB as the Supplier Invoice # field.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.22" : vRow._Date = #11/21/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Include external expenses even if amount is $0.00 which allows $0.00 invoices to be exported to MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.21" : vRow._Date = #11/14/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Improve error message if VelriRen API doesn't return a valid output.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.20" : vRow._Date = #09/27/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Clarification of ambiguity between Acc No for compnaies (Card ID) and GL account numbers on the unposted list and validation messages.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.19" : vRow._Date = #09/21/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "New options on the Configuration Screen to automatically truncate invoice and purchase numbers if they are longer than the maximum permitted by MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.18" : vRow._Date = #09/13/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Update the connection testing to VelriRen to avoid issues when having a large number of unposted invoices.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.17" : vRow._Date = #08/31/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix validation of non product IDs against the MYOB file.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.16" : vRow._Date = #08/20/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Validate if purchase order number contains more than 8 characters.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.15" : vRow._Date = #08/08/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Optimise for large product catalog in MYOB.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.14" : vRow._Date = #07/17/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Bug fixes: avoid saving CW batch if no valid transactions are included.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.13" : vRow._Date = #07/06/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Internal improvements for error logging.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' 1.3.12 and 1.3.11 share #07/05/2012#, which is 5 July 2012 and shows as 05/07/2012.
        ' 1.3.9 and 1.3.8 below likewise share #06/12/2012#, which is 12 June.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.12" : vRow._Date = #07/05/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix error from previous version: missing assemblies.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' This is one of the longest single notes in the list. Kept as one AppendLine, it stays
        ' one bulleted item however many lines it wraps to in the Details column.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.11" : vRow._Date = #07/05/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Improved validation message in case there was an error creating the batch in VelriRen after having successfully exported into MYOB warning the user to avoid duplication of transactions.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Clicking a header sorts the grid, and Version is text, so it sorts character by
        ' character. "1.3.10" sorts ahead of "1.3.9" on the next line, and "1.3.36" ahead of
        ' "1.3.4".
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.10" : vRow._Date = #06/20/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fixed bug: Imported VelriRen Invoice Number in its entirety and included necessary validation on its maximum character length.") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.9" : vRow._Date = #06/12/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fixed bug: exported purchases not clearing off the Integration tool (will need any duplications manually removed from MYOB)") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Each AppendLine adds its own bullet, so this release shows two bullet lines, while
        ' single-item releases show one.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.8" : vRow._Date = #06/12/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fixed tax rounding issue for invoices crediting out to $0.00") : sb.AppendLine(Bullet & "Fixed wrong insufficient inventory validatio when purchases in the same batch were stocking up") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.7" : vRow._Date = #05/28/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Added more detailed logging at start up") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.6" : vRow._Date = #05/23/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix bug that threw null reference exception after successfully exporting invoice payments to VelriRen") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' Three consecutive releases, 1.3.5, 1.3.4 and 1.3.3, carry #03/08/2012#, which is 8 March
        ' 2012 and displays as 08/03/2012.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.5" : vRow._Date = #03/08/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix bug with Expenses with no Vendor Number displaying wrong member name") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.4" : vRow._Date = #03/08/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Remember last status of the Include Expenses check box") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.3" : vRow._Date = #03/08/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix wrong warning messages whene exporting expenses") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.2" : vRow._Date = #03/07/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Bug fix with BuildJobNumberException") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.3.1" : vRow._Date = #03/06/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Export Expenses to MYOB as Service Purchases") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' "1.2.4" follows "1.3.1" here only because of add order. Under a text sort, "1.2.x" also
        ' falls before "1.3.x", since the versions first differ at a single digit.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.2.4" : vRow._Date = #02/23/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix bug that appeared after exporting invoice payments into VelriRen") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.2.3" : vRow._Date = #02/22/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix bug with the invoice date filter to show today's date by default") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.2.2" : vRow._Date = #02/21/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Fix bug with the invoice and purchase lists' scroll bars") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)
        ' This is the last row added, so it appears at the bottom as the oldest release. With it
        ' the table holds 91 rows, all bound in the single DataSource assignment below.
        vRow = ds.Version.NewVersionRow : vRow.Version = "1.2.1" : vRow._Date = #02/17/2012# : sb = New System.Text.StringBuilder : sb.AppendLine(Bullet & "Send Invoice Payments from MYOB to VelriRen") : sb.AppendLine(Bullet & "Version History screen was introduced") : vRow.Details = sb.ToString : ds.Version.AddVersionRow(vRow)

        ' Setting DataSource raises InitializeLayout, so the Details settings below apply to these
        ' rows. Dataset columns are matched by key to the designer's Version, Date and Details
        ' columns. NewColumnLoadStyle.Hide hides any other dataset column, so a new column also
        ' needs an entry in the layout before it shows.
        Me.grdVersion.DataSource = ds
    End Sub

    ''' <summary>
    ''' The button's DialogResult of Cancel already ends a ShowDialog call. Close also covers the
    ''' form being shown modelessly, where setting DialogResult does not close it.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' On a form shown with ShowDialog, Close only hides it and does not dispose it, so the
        ' caller stays responsible for disposing. On a modeless form, Close disposes the form
        ' together with its grid.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs when the grid is bound, after the designer layout has been applied. Bands(0) is the
    ''' first table of the bound dataset. The Details column is looked up by key, so renaming that
    ''' dataset column makes this lookup fail as soon as the form opens.
    ''' </summary>
    Private Sub grdVersion_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdVersion.InitializeLayout
        ' Lets each row take the height its text needs. Without it, rows keep a fixed height, and
        ' the cell's ellipsis trimming cuts multi-item releases and long notes short.
        Me.grdVersion.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        ' Makes the Details cell honour the line breaks from AppendLine and wrap long text within
        ' the column's width.
        Me.grdVersion.DisplayLayout.Bands(0).Columns("Details").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
    End Sub
End Class
