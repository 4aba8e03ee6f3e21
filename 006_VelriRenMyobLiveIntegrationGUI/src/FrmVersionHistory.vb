Imports System.Text
''' <summary>
''' A fixed-size dialog that lists past releases in a grid and offers a link to download the
''' installer. Cells are set to NoEdit in the designer, so the rows can be read and sorted but not
''' changed.
''' </summary>
Public Class frmVersionHistory
    Inherits System.Windows.Forms.Form

    Private _ReleaseLog As New StringBuilder()

    ''' <summary>
    ''' The whole history is built in code each time the form loads, and nothing is read from disk
    ''' or the network. Blocks run from the latest release down. Until a header is clicked, the grid
    ''' shows rows in the order they are added, so a new release belongs in a new block at the top.
    ''' </summary>
    Private Sub frmVersionHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A new data set is made on every load, so closing and reopening the form rebuilds the
        ' list from scratch and keeps nothing between openings.
        Dim vrVersion As New dsVersion()
        ' These two are reassigned for every release below. The Nothing starting values are never
        ' read.
        Dim rowVersion As dsVersion.VersionRow = Nothing
        ' A new builder is assigned before each use, so the Nothing here is only a starting value.
        Dim sbDetails As StringBuilder = Nothing
        ' This is a middle dot and a space, put in front of every line of details so each point
        ' reads as a bullet in the Details column.
        Dim dotPoint As String = "·" & " "


        ' Every release follows the same steps. NewVersionRow makes a row with the table's columns
        ' that is not yet part of the table. The fields are filled in, and only AddVersionRow puts
        ' it into the table the grid reads. A row that is made but never added never appears.
        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.39.3.0"
        ' The #...# literal is always read month first, whatever the culture of the machine that
        ' builds it. The grid's Date column uses the format dd/MM/yyyy, so each value shows day
        ' first. Keep new literals month first, or the day and month swap, or an impossible date
        ' such as a 13th month stops the build.
        rowVersion._Date = #12/18/2023#
        ' Each release gets a new builder. Reusing the previous one would carry that release's
        ' bullet points into this row's details.
        sbDetails = New StringBuilder()
        ' AppendLine adds Environment.NewLine even after a single point, so every Details value
        ' ends with a line break. For example, one point becomes "· text" plus CR LF.
        sbDetails.AppendLine(dotPoint & "New link to download latest version under the Version History menu replaces the automated version check.")

        ' ToString takes a copy of the text at this moment. Text appended to the builder later
        ' would not reach this row.
        rowVersion.Details = sbDetails.ToString
        ' Once added, the row belongs to the Version table of this data set. After the grid is
        ' bound further down, each add also reaches the grid through the table's change events.
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        ' Each block sets Version from a plain string literal, and nothing in this form parses,
        ' pads or compares it. Four-part values such as this one and three-part values such as
        ' 1.0.11 further down go into the same column side by side. A new release can use either
        ' form without affecting anything else in this method.
        rowVersion.Version = "1.39.2.0"
        ' #12/12/2023# has the same number in both places, so it reads as 12 December 2023
        ' whichever part is taken as the month. The grid shows 12/12/2023. This block and the next
        ' two share that date, so sorting by the Date header keeps the three together.
        rowVersion._Date = #12/12/2023#
        sbDetails = New StringBuilder()
        ' With a single point, Details is the bullet, the text and one line break. Here that is 2
        ' characters for the dot and space, 33 for the text and 2 for CR LF, giving 37 characters
        ' in the cell.
        sbDetails.AppendLine(dotPoint & "Restore menu to check for updates")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.39.1.0"
        rowVersion._Date = #12/12/2023#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Switch to manual version check")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.39.0.0"
        rowVersion._Date = #12/12/2023#
        sbDetails = New StringBuilder()
        ' Two AppendLine calls give two bullet lines in one cell: "· first" CR LF "· second" CR
        ' LF. Both show because the Details column is multi-line and rows size to their content.
        sbDetails.AppendLine(dotPoint & "Update MYOB SDK")
        sbDetails.AppendLine(dotPoint & "Fixes to the alert of new versions")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.38.1.0"
        ' #3/21/2023# can only be read month first, because there is no 21st month. It is 21 March
        ' 2023 and shows as 21/03/2023. Had it been typed day first as #21/3/2023#, the build
        ' would stop at this line.
        rowVersion._Date = #3/21/2023#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Restore code signing certificate")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.38.0.0"
        ' #1/16/2023# is 16 January 2023 and shows as 16/01/2023. The literal leaves out leading
        ' zeros, which the #...# form accepts just as it accepts #01/16/2023#. The zeros in the
        ' grid come from the column format, not from the literal.
        rowVersion._Date = #1/16/2023#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "MYOB SDK upgrade to Dec 2022")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.37.0.0"
        ' #12/1/2022# is 1 December 2022 and shows as 01/12/2022. Both numbers are valid months,
        ' so a literal typed day first here would still build and would show 12 January instead.
        ' Dates whose two numbers are both 12 or less need the most care when a block is added.
        rowVersion._Date = #12/1/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug fix causing duplicated exports when using the timer")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.36.0.0"
        ' #11/9/2022# is 9 November 2022, shown as 09/11/2022. The literal carries no time, so the
        ' stored value is midnight of that day, and the dd/MM/yyyy column format shows only the
        ' date part.
        rowVersion._Date = #11/9/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Rectify validation of inventory levels")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.35.0.0"
        rowVersion._Date = #10/19/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "New Option to map the PO Date to the Packing Slip Receive Date")
        ' The second call adds its own bullet and CR LF, so this row's Details ends with a line
        ' break just as one-point rows do. The bullets show in the cell in the same order as these
        ' calls.
        sbDetails.AppendLine(dotPoint & "Bug fixes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.34.0.0"
        rowVersion._Date = #10/18/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Optimising Item Sync with MYOB")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.33.0.0"
        rowVersion._Date = #9/30/2022#
        sbDetails = New StringBuilder()
        ' The whole sentence, with its "and" clause, is one bullet because it goes in through a
        ' single AppendLine call. A new bullet line only comes from another call.
        sbDetails.AppendLine(dotPoint & "Support for Purchase Order Part-Shipping and mapping of the Packing Slip Number")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.32.0.0"
        rowVersion._Date = #9/23/2022#
        sbDetails = New StringBuilder()
        ' The numbers inside this text belong to the message only. Nothing in this form reads them
        ' back, so editing them changes what the cell shows and nothing else.
        sbDetails.AppendLine(dotPoint & "Upgrade MYOB SDK from 2021.7.356 to 2022.6.425")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.31.0.0"
        ' #6/4/2022# is 4 June 2022 and shows as 04/06/2022. Read the other way it would be 6
        ' April, which is also a valid date. This literal builds either way, and only the order of
        ' its two numbers decides which day appears.
        rowVersion._Date = #6/4/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update Customer Payment API Pagination Limit")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.30.0.2"
        rowVersion._Date = #3/27/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug Fix.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.30.0.1"
        rowVersion._Date = #3/27/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update timer process.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.30.0.0"
        ' #3/22/2022# is 22 March 2022, five days before the two blocks above, and shows as
        ' 22/03/2022.
        rowVersion._Date = #3/22/2022#
        sbDetails = New StringBuilder()
        ' A full stop does not start a new bullet. Both sentences share one bullet line in the
        ' stored text because no line break is written between them.
        sbDetails.AppendLine(dotPoint & "Change in batch processing. Now creating individual batches for each document exported so that export failures can be handled invividually.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.29.0.0"
        ' #3/9/2022# is 9 March 2022 and shows as 09/03/2022. The column format pads the
        ' single-digit day and month to two digits; the literal does not.
        rowVersion._Date = #3/9/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Project names.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.28.0.0"
        rowVersion._Date = #2/14/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to fix Addressline2 on MYOB,  also removed Member call for Vender first and lastname.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.27.0.0"
        rowVersion._Date = #2/11/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Members vendor info fix.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.26.0.0"
        ' #2/10/2022# is 10 February 2022, shown as 10/02/2022. Typed day first it would be 2
        ' October, which is also valid, so a swap here would build and show the wrong month.
        rowVersion._Date = #2/10/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to member information.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.25.0.0"
        rowVersion._Date = #2/7/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix company email address.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.24.1.0"
        ' #2/2/2022# reads the same either way round: 2 February 2022, shown as 02/02/2022.
        rowVersion._Date = #2/2/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Ping timeout increased.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.24.0.0"
        rowVersion._Date = #2/1/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix timeout issue.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.23.0.0"
        rowVersion._Date = #1/17/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updated batch processing, optimised 3.0 processing.")
        sbDetails.AppendLine(dotPoint & "Restore Debug block on updatebatch.")
        ' This block is the only one with three points; every other block has one or two. Three
        ' calls give three bullet lines in this cell, and with the row sizing set in
        ' InitializeLayout this row is the tallest in the grid.
        sbDetails.AppendLine(dotPoint & "Updated GLCode list to Dictionary for batch update.")

        ' The Details value holds all three points, each ended by CR LF, so the text contains
        ' three line breaks in all.
        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.22.2.0"
        rowVersion._Date = #1/12/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix for limitation of invoices.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.22.1.0"
        rowVersion._Date = #1/10/2022#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Renewed code signing certificate.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.22.0.0"
        ' #12/24/2021# can only be read month first, giving 24 December 2021, shown as 24/12/2021.
        rowVersion._Date = #12/24/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to invoice lookup.")
        sbDetails.AppendLine(dotPoint & "Update to check quantity of items.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.21.1.0"
        rowVersion._Date = #12/3/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update company config.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.21.0.0"
        rowVersion._Date = #12/3/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Vendor query update.")
        ' This point goes on its own line under the first one because the first call already wrote
        ' a line break after its text.
        sbDetails.AppendLine(dotPoint & "Small change to Contact API call.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.20.0.0"
        ' #12/2/2021# is 2 December 2021, shown as 02/12/2021, one day before the two 1.21 rows
        ' above.
        rowVersion._Date = #12/2/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updated to vendor/company api call.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.19.0.0"
        rowVersion._Date = #11/26/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Upgrade MYOB SDK to support recent updates to MYOB.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.18.0.0"
        rowVersion._Date = #11/3/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Save configuration file even if connection tests fail in order to capture logs for troubleshooting connection issues.")
        sbDetails.AppendLine(dotPoint & "Updates to the internal data structure for unposted invoices. This is only an update on how we use the API and does not alter any existing feature.")


        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.17.1.0"
        rowVersion._Date = #10/17/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug fixes. Timeout request on large xml.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.17.1.0"
        rowVersion._Date = #10/14/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Some enhancements to logging with large xml")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.17.0.0"
        ' #10/1/2021# is 1 October 2021 and shows as 01/10/2021. Typed day first it would read as
        ' 10 January, which is valid too, so only care in typing keeps this date right.
        rowVersion._Date = #10/1/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix to the export of purchase orders in Velriren version 3.0")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.16.0.0"
        rowVersion._Date = #9/7/2021#
        sbDetails = New StringBuilder()
        ' The apostrophe sits inside the quotes, so Visual Basic reads it as text, not as the
        ' start of a comment. The cell shows it as written.
        sbDetails.AppendLine(dotPoint & "Fix mapping of customer card's mobile phone / email address.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.15.0.0"
        ' #8/16/2021# is 16 August 2021 and shows as 16/08/2021. It cannot be swapped by mistake
        ' without stopping the build, because 16 is not a month. This block and the next two share
        ' the date.
        rowVersion._Date = #8/16/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "New option to map invoice job numbers to the Sales Territory.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.14.1.0"
        rowVersion._Date = #8/16/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with saving of mapping of sales territories from v 1.12.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.14.0.0"
        rowVersion._Date = #8/16/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.13.0.0"
        ' #8/13/2021# is 13 August 2021, shown as 13/08/2021, three days before the rows above.
        rowVersion._Date = #8/13/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "A fix to the exporting of customer cards that was resetting the discount for early payment.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.12.0.0"
        rowVersion._Date = #7/13/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "New mapping of Sales Territory to MYOB files - Applicable to subscriptions with multiple MYOB files.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.11.0.0"
        rowVersion._Date = #3/29/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Existing Invoice Payment Terms mapping configuration now extended to apply to Purchase Orders.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.10.2.0"
        rowVersion._Date = #2/25/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Validation of Exported Purchase Orders in MYOB.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.10.1.0"
        ' #1/14/2021# is 14 January 2021 and shows as 14/01/2021.
        rowVersion._Date = #1/14/2021#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Extend invoice and purchase order number validations to 13 characters.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.10.0.0"
        ' #12/21/2020# is 21 December 2020 and shows as 21/12/2020.
        rowVersion._Date = #12/21/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Code signed.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.3.0"
        rowVersion._Date = #11/23/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Prevent client address from getting wiped out when address comes out empty from the Velriren API.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.2.2"
        rowVersion._Date = #11/19/2020#
        sbDetails = New StringBuilder()
        ' "Bug fix" is 7 characters, so this row's Details holds 2 + 7 + 2 = 11 characters: the
        ' bullet, the text and CR LF.
        sbDetails.AppendLine(dotPoint & "Bug fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.2.1"
        rowVersion._Date = #9/30/2020#
        sbDetails = New StringBuilder()
        ' This row shows the same text as the one above, yet each block builds its own string.
        ' Editing one leaves the other as it is.
        sbDetails.AppendLine(dotPoint & "Bug fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.2.0"
        rowVersion._Date = #9/30/2020#
        sbDetails = New StringBuilder()
        ' "Update" gives a Details value of 2 + 6 + 2 = 10 characters. The next three blocks
        ' repeat the same text, each through its own new builder.
        sbDetails.AppendLine(dotPoint & "Update")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.9"
        rowVersion._Date = #9/29/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.8"
        rowVersion._Date = #9/28/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.7"
        rowVersion._Date = #8/31/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.6"
        rowVersion._Date = #8/28/2020#
        sbDetails = New StringBuilder()
        ' This block and the next two carry the same text and date and differ only in version.
        ' Each is still its own row, because each block calls NewVersionRow and AddVersionRow
        ' once.
        sbDetails.AppendLine(dotPoint & "Minor fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.5"
        rowVersion._Date = #8/28/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Minor fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.4"
        rowVersion._Date = #8/28/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Minor fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.3"
        rowVersion._Date = #8/14/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Minor fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.2"
        ' #8/7/2020# is 7 August 2020 and shows as 07/08/2020. Read day first it would be 8 July,
        ' also valid, so a swap would build without error.
        rowVersion._Date = #8/7/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "New Installer")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.1"
        rowVersion._Date = #7/14/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Expense Bills update for v3")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.1.0"
        ' #5/8/2020# is 8 May 2020, shown as 08/05/2020, and the next block uses the same literal.
        ' Typed day first it would be 5 August, which is also valid.
        rowVersion._Date = #5/8/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Timer function added")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.9.0.0"
        rowVersion._Date = #5/8/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "MYOB SDK Update and Minor CW fixes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.8.0.2"
        rowVersion._Date = #3/20/2020#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Additional functionality")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.7.0.0"
        ' A leading zero in the day part is allowed. #8/01/2019# is the same date as #8/1/2019#, 1
        ' August 2019, shown as 01/08/2019. The next block uses the same date.
        rowVersion._Date = #8/01/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Additional functionality")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.8"
        rowVersion._Date = #8/01/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Addition Logging")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.7"
        ' #6/06/2019# is 6 June 2019 either way round and shows as 06/06/2019.
        rowVersion._Date = #6/06/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "General Bugfix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.6"
        ' #5/04/2019# is 4 May 2019, shown as 04/05/2019. The leading zero does not switch the
        ' reading to day first.
        rowVersion._Date = #5/04/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "General Bugfix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.5"
        rowVersion._Date = #4/17/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "General Bugfix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.4"
        ' #4/12/2019# is 12 April 2019, shown as 12/04/2019. Read day first it would be 4
        ' December, also valid.
        rowVersion._Date = #4/12/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "General Bugfix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.3"
        rowVersion._Date = #3/21/2019#
        sbDetails = New StringBuilder()
        ' The text keeps its lower-case start. Nothing here changes case, so the cell shows it
        ' exactly as typed.
        sbDetails.AppendLine(dotPoint & "small bug fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.2"
        rowVersion._Date = #3/12/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Jobnumber fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.1"
        rowVersion._Date = #3/6/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Jobnumber fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.6.0.0"
        rowVersion._Date = #2/4/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Export error fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.7"
        rowVersion._Date = #2/4/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Export error fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.6"
        rowVersion._Date = #2/4/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.5"
        rowVersion._Date = #2/4/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to licensing")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.4"
        rowVersion._Date = #2/4/2019#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Search previous invoice number")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.3"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to Leading Zeros")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.2"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to invoice details")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.1"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to invoice details")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.5.0.0"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Self help update")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.4.0.2"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug fix")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.4.0.1"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to VelriRen API V2.5")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.4.0.0"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update to VelriRen API V2.5")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.3.0.2"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates to the Discounts calculaations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.3.0.1"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates to the Discounts calculaations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.3.0.0"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates to the Discounts calculaations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.2.0.1"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "General fix.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.2.0.0"
        rowVersion._Date = #9/24/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates to the Cyvorix Licensing Service Validations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.1.0.0"
        rowVersion._Date = #9/10/2018#
        sbDetails = New StringBuilder()
        ' This is only text for the cell. Nothing in this form changes any network or security
        ' setting.
        sbDetails.AppendLine(dotPoint & "Upgrade to TLS 1.2")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.25.0"
        ' #6/15/2018# is 15 June 2018 and shows as 15/06/2018.
        rowVersion._Date = #6/15/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with invoice payments not importing into Velriren if the invoice number had trailing zeroes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.24.0"
        rowVersion._Date = #5/31/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with wrong or missing tax codes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.23.0"
        rowVersion._Date = #4/20/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issues with MYOB connection test for files in the cloud")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.22.1"
        rowVersion._Date = #2/2/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix:Include VelriRen API changes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.22.0"
        rowVersion._Date = #2/2/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Include VelriRen API changes")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.21.1"
        rowVersion._Date = #1/15/2018#
        sbDetails = New StringBuilder()
        ' Appending an empty string still writes the bullet and a line break. This row's details
        ' are "· " followed by a newline, which shows as a lone bullet.
        sbDetails.AppendLine(dotPoint & "")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.21.0"
        ' #1/5/2018# is 5 January 2018 and shows as 05/01/2018. Read day first it would be 1 May,
        ' also valid.
        rowVersion._Date = #1/5/2018#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issues setting up the port number for on-site installations of MYOB")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.20.0"
        rowVersion._Date = #11/8/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix CW truncate Item code before export")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.19.1"
        rowVersion._Date = #11/6/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix MYOB APICommunication error message")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.19.0"
        rowVersion._Date = #9/27/2017#
        sbDetails = New StringBuilder()
        ' Two topics sit in one string here, so they share one bullet line. Showing them as two
        ' bullets would take a second AppendLine call.
        sbDetails.AppendLine(dotPoint & "Update Billing Terms info from CW in MYOB when Do you use Payment Terms? setting is ON. Fix- Shipping Address mapping from CW to MYOB for POs")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.18.0"
        rowVersion._Date = #9/27/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Enhancements in logging system network issues with the CW API")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.17.0"
        rowVersion._Date = #9/13/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix - Empty Member Id in Expense Transactions")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.16.0"
        rowVersion._Date = #7/13/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix configuration Network Address field to accept user defined values")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.15.0"
        rowVersion._Date = #5/8/2017#
        sbDetails = New StringBuilder()
        ' The & inside the quotes is a plain character in the message. The & outside them joins
        ' dotPoint to the text and puts the bullet first.
        sbDetails.AppendLine(dotPoint & "Retrieval & handling of invalid invoices. Changes to log file for transaction export.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.14.0"
        rowVersion._Date = #4/28/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve version conflict")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.13.2"
        ' This block and the two around it use #4/28/2017#, 28 April 2017, shown as 28/04/2017.
        rowVersion._Date = #4/28/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolved Invoice retrieval update for Payments and Credits Pt2.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.13.1"
        rowVersion._Date = #4/28/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolved Invoice retrieval update for Payments and Credits.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.13.0"
        rowVersion._Date = #4/26/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Update exporting of invoice payments and build items for MYOB.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.12.1"
        rowVersion._Date = #4/11/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Updates to log file")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.12.0"
        ' #4/4/2017# is 4 April 2017 either way round and shows as 04/04/2017.
        rowVersion._Date = #4/4/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with the credits on exporting of invoice payments.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        ' From this block on, version strings have three parts. Nothing in this form pads or
        ' checks them, so the grid shows 1.0.11 in the same column as the four-part values above.
        rowVersion.Version = "1.0.11"
        rowVersion._Date = #3/17/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with expense tax code")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.10"
        rowVersion._Date = #3/9/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with the payment dates on exporting of invoice payments.")
        sbDetails.AppendLine(dotPoint & "Resolve issue with cost of sales account not exported for new products.")

        ' Details here is "· first point" CR LF "· second point" CR LF, so the cell shows the
        ' payment-date point above the cost-of-sales point.
        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.9"
        rowVersion._Date = #3/3/2017#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with wrong sign in the total amount of invoices returned by Velriren.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.8"
        ' #11/6/2016# is 6 November 2016, shown as 06/11/2016. Typed day first it would be 11
        ' June, also valid.
        rowVersion._Date = #11/6/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Include mapping for Customer PO Number on invoices.")

        rowVersion.Details = sbDetails.ToString
        ' This is the last row added before the grid is bound. Every row up to here is already in
        ' the table when binding happens, and the rows below arrive afterwards.
        vrVersion.Version.AddVersionRow(rowVersion)

        ' From here the grid is bound to the data set. Rows added later still show up because the
        ' bound table raises change notifications. The repeated assignments below bind the same
        ' object again, so the order of rows is unchanged.
        grdVersion.DataSource = vrVersion

        ' Being added after binding, this row goes to the end of the table. It appears below the
        ' 1.0.8 row, the same place it would take if binding had come later.
        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.7"
        rowVersion._Date = #11/15/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with roundings of unit prices for invoices and purchases.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        ' From here to the 0.0.4 block, each block ends with this same assignment. The 0.0.3,
        ' 0.0.2 and 0.0.1 blocks at the end have none, and their rows still join the already bound
        ' table.
        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.6"
        rowVersion._Date = #10/28/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix issue with exporting purchases with the vendor invoice date option")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.5"
        rowVersion._Date = #10/10/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Help links on the configuration screen")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.4"
        ' #10/7/2016# is 7 October 2016, shown as 07/10/2016. Read day first it would be 10 July,
        ' also valid.
        rowVersion._Date = #10/7/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Add support for payment terms.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.3"
        rowVersion._Date = #10/6/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Add support for job numbers.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.2"
        ' #9/30/2016# is 30 September 2016 and shows as 30/09/2016.
        rowVersion._Date = #9/30/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue when exporting service sales.")
        sbDetails.AppendLine(dotPoint & "Updated link to help.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.1"
        rowVersion._Date = #9/29/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Internal updates.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "1.0.0"
        rowVersion._Date = #9/23/2016#
        sbDetails = New StringBuilder()
        ' "Version 1." is 10 characters, so this Details value is 2 + 10 + 2 = 14 characters long.
        sbDetails.AppendLine(dotPoint & "Version 1.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.24"
        ' #8/31/2016# is 31 August 2016 and shows as 31/08/2016.
        rowVersion._Date = #8/31/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Improvements in validations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.23"
        rowVersion._Date = #8/30/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolved issue of connection test at launch.")
        ' The second point ends with its own CR LF, so this cell shows two bullet lines in the
        ' order of the calls.
        sbDetails.AppendLine(dotPoint & "Bug fixes.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.20"
        ' #8/03/2016# is 3 August 2016, shown as 03/08/2016. The leading zero in the day part
        ' changes nothing.
        rowVersion._Date = #8/03/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix for Vendor Invoice number Issue and Invoices not disappearing from Export List.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.20"
        rowVersion._Date = #08/03/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix for the Issue :Expense Account is required when Item is bought and not Inventoried, Buying details must be supplied if item is bought")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.19"
        ' #08/03/2016# has a leading zero on the month as well. It is still 3 August 2016, the
        ' same date as #8/03/2016#, shown as 03/08/2016.
        rowVersion._Date = #08/03/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Authentication bug fix for payment info from MYOB to CW.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.18"
        rowVersion._Date = #08/03/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Trimmed white spaces in start and end string for item number, customer card id, and supplier card id")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.17"
        rowVersion._Date = #08/02/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with connection test to MYOB.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.16"
        rowVersion._Date = #08/01/2016#
        sbDetails = New StringBuilder()
        ' Inside a string, two double quotes stand for one quote character. The cell shows the
        ' words Item Is Required wrapped in single double quotes.
        sbDetails.AppendLine(dotPoint & "Resolve validation for ""Item Is Required"".")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.15"
        ' #08/01/2016# is 1 August 2016, shown as 01/08/2016, and the 0.0.16 block above uses the
        ' same date.
        rowVersion._Date = #08/01/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Bug fixes for invoices without items and with items having special characters.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.14"
        ' #07/28/2016# is 28 July 2016 and shows as 28/07/2016.
        rowVersion._Date = #07/28/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Configuration screen Dropdown Populate issue.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.13"
        rowVersion._Date = #07/26/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Encoding of special characters in Customer Card.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.12"
        rowVersion._Date = #07/20/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Added validations for exporting of items and customer cards. Implemented invoice exports as Service Sales and Orders.")
        ' This second call gives the row a second bullet line. The first point keeps its two
        ' sentences on one line because they went in through one call.
        sbDetails.AppendLine(dotPoint & "Fixes on the saving of configurations.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.11"
        rowVersion._Date = #07/18/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with MYOB connection test.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion


        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.10"
        rowVersion._Date = #07/15/2016#
        sbDetails = New StringBuilder()
        ' "Optimisations" is 13 characters, so this Details value is 2 + 13 + 2 = 17 characters
        ' long.
        sbDetails.AppendLine(dotPoint & "Optimisations")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.9"
        rowVersion._Date = #07/12/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Support for the new purchase and freight tax acmounts in Velriren.")
        sbDetails.AppendLine(dotPoint & "Ignore warning messages when exporting to MYOB.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.8"
        rowVersion._Date = #07/11/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix the loading of cloud company files on the configuration screen.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.7"
        ' #07/08/2016# is 8 July 2016, shown as 08/07/2016, and the next block uses the same date.
        ' Read day first it would be 7 August, also valid.
        rowVersion._Date = #07/08/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Adjust connection test at launch time.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.6"
        rowVersion._Date = #07/08/2016#
        sbDetails = New StringBuilder()
        ' The % sign is plain text here. AppendLine with a single string does no formatting, so
        ' braces or percent signs in a point show as written.
        sbDetails.AppendLine(dotPoint & "Resolve issue with export getting stuck at 80%")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.5"
        rowVersion._Date = #07/06/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Resolve issue with exporting long customer names.")
        sbDetails.AppendLine(dotPoint & "Resolve company name not loaded in the configuration screen.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.4"
        rowVersion._Date = #06/30/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fix for issue with division by zero caused by a quantity of zero.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        ' This is the last DataSource assignment in the method. The grid stays bound to the same
        ' data set for the three blocks that follow.
        grdVersion.DataSource = vrVersion

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.3"
        rowVersion._Date = #06/15/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Correct Velriren API reference Added")

        ' No assignment follows this add. The row joins the bound table and shows below 0.0.4.
        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.2"
        rowVersion._Date = #05/27/2016#
        sbDetails = New StringBuilder()
        sbDetails.AppendLine(dotPoint & "Fixes in the export of freight in purchase orders")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

        rowVersion = vrVersion.Version.NewVersionRow
        rowVersion.Version = "0.0.1"
        ' #06/11/2015# is 11 June 2015 and shows as 11/06/2015. Typed day first it would be 6
        ' November, also a valid date.
        rowVersion._Date = #06/11/2015#
        sbDetails = New StringBuilder()
        ' "Beta version." is 13 characters, so this last Details value is 2 + 13 + 2 = 17
        ' characters long.
        sbDetails.AppendLine(dotPoint & "Beta version.")

        rowVersion.Details = sbDetails.ToString
        vrVersion.Version.AddVersionRow(rowVersion)

    End Sub

    ''' <summary>
    ''' The designer sets this button's DialogResult to Cancel, which already ends the form when it
    ''' is shown with ShowDialog. Close also covers the case where it is shown modeless with Show.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid raises this when it builds its layout for the bound data, so these settings apply
    ''' to the bands and columns the data set supplies.
    ''' </summary>
    Private Sub grdVersion_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdVersion.InitializeLayout
        ' AutoFree sizes every row on its own. A release with three bullet points grows to three
        ' lines while single-point rows stay one line high. Without it, every row keeps the same
        ' height and the extra lines of multi-line details are hidden.
        grdVersion.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        ' The key "Details" must match the column name in dsVersion and the key in the designer
        ' band. If that column is renamed, this lookup fails when the layout is set up, not at
        ' build time. CellMultiLine makes the grid honour the line breaks that AppendLine puts
        ' between bullet points, so each point takes its own line.
        grdVersion.DisplayLayout.Bands(0).Columns("Details").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
    End Sub

    ''' <summary>
    ''' Runs on each click of the installer link. The download address is fixed in the string below,
    ''' so moving the installer means changing that literal and rebuilding, since nothing here reads
    ''' it from settings. The form stays open after the click, because this handler neither closes
    ''' it nor waits for the started process.
    ''' </summary>
    Private Sub lnkInstaller_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkInstaller.LinkClicked
        ' Only the file name is given. Everything else keeps the ProcessStartInfo defaults,
        ' including no arguments and no working directory.
        Dim info As New ProcessStartInfo("https://downloads.example/VelrirenMyobLive/Setup.exe")
        ' On .NET Framework, ProcessStartInfo defaults UseShellExecute to True. So the shell hands
        ' the address to whatever program is registered for it, rather than treating it as a file
        ' to run.
        Process.Start(info)
    End Sub

End Class
