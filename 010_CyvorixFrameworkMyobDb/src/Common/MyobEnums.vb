Imports System.Runtime.InteropServices

Namespace Common

    ''' <summary>
    ''' The MYOB product a company file is opened with. The order is the order of capability:
    ''' a column is written only when the connected application is at least the column's
    ''' MinimumApplicationVersion.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobApplicationEnum
        NotSet = 0
        UnknownReadConnection
        SmallBusinessTrial
        SmallBusiness
        MYOB2005
        Accounting
        AccountingPlus
        Premier
        Enterprise
        AccountRight
    End Enum

    ''' <summary>
    ''' The country of a company file; MyobCountryCode holds the DataFileCountry code.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobCountryEnum
        <MyobCountryCode("AUS")> Australia = 0
        <MyobCountryCode("NZ")> NZ = 1
    End Enum

    <ComVisible(True)> _
    Public Enum MyobConnectionTypeEnum
        NotSet = 0
        [Readonly]
        ReadWriteSingleUser
        ReadWriteMultiUser
    End Enum

    ''' <summary>
    ''' NotSet is 0 in each connection enum: ToConnectionString leaves a key out while its value is 0.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobConnectionAccessTypeEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("READ")> Read
        <MyobEnum("READ_WRITE")> Write
    End Enum

    <ComVisible(True)> _
    Public Enum MyobConnectionAutoCommitEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("ON")> [On]
        <MyobEnum("OFF")> Off
    End Enum

    <ComVisible(True)> _
    Public Enum MyobConnectionNetworkProtocolEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("NONETWORK")> NoNetwork
        <MyobEnum("TCPIP")> TCPIP
        <MyobEnum("NETBIOS")> Netbios
    End Enum

    ''' <summary>
    ''' The codes are the words of the driver's IDENTIFYBY command.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobConnectionCardIdentifyByEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("CARDID")> CardID
        <MyobEnum("RECORDID")> RecordID
        <MyobEnum("CARDNAME")> Name
        <MyobEnum("CARD")> Card
        <MyobEnum("CONNECTUSERID")> ConnectUserid
    End Enum

    ''' <summary>
    ''' The codes are the words of the driver's DUPLICATES commands.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobConnectionDuplicateInsertEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("UPDATE")> Update
        <MyobEnum("ADD")> Add
        <MyobEnum("REJECT")> Reject
        <MyobEnum("DELETE")> Delete
    End Enum

    <ComVisible(True)> _
    Public Enum MyobConnectionSuppressWarningEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("TRUE")> [True]
        <MyobEnum("FALSE")> [False]
    End Enum

    <ComVisible(True)> _
    Public Enum MyobConnectionConditionalIndexesEnum
        <MyobEnum("")> NotSet = 0
        <MyobEnum("TRUE")> Active
        <MyobEnum("FALSE")> Inactive
    End Enum

    ''' <summary>
    ''' Ranked by seriousness: a write fails from WriteFailure up, and OdbcError is the most serious.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobErrorType
        Warning = 0
        BatchCommitWarning
        WriteFailure
        Validation
        [Error]
        BatchCommitError
        OdbcError
    End Enum

    ''' <summary>
    ''' Releases of the ODBC driver, oldest first.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobDriverVersion
        None = 0
        Odbc550
        Odbc600
        Odbc614
        Odbc700
        Odbc709
        Odbc801
        Odbc813
        Odbc816
        Odbc901
        Odbc1010
    End Enum

    <ComVisible(True)> _
    Public Enum MyobDeliveryStatus
        <MyobEnum("")> Null
        <MyobEnum("P")> ToBePrinted
        <MyobEnum("E")> ToBeEmailed
        <MyobEnum("B")> ToBePrintedAndEmailed
        <MyobEnum("A")> PrintedOrEmailed
        <MyobEnum("N")> [Nothing]
    End Enum

    ''' <summary>
    ''' A flag column: blank is false, any number but zero is true.
    ''' </summary>
    <ComVisible(True)> _
    Public Enum MyobBooleanNonZeroEnum
        <MyobEnum("0")> No
        <MyobEnum("1")> Yes
    End Enum

    <ComVisible(True)> _
    Public Enum MyobBooleanYesNoEnum
        <MyobEnum("")> Null
        <MyobEnum("Y")> Yes
        <MyobEnum("N")> No
    End Enum

    <ComVisible(True)> _
    Public Enum MyobCustomListType
        <MyobEnum("")> Null
        <MyobEnum("I")> Item
        <MyobEnum("C")> Customer
        <MyobEnum("S")> Supplier
        <MyobEnum("E")> Employee
        <MyobEnum("P")> Personal
    End Enum

    <ComVisible(True)> _
    Public Enum MyobHeaderDetail
        <MyobEnum("")> Detail
        <MyobEnum("H")> Header
    End Enum

    <ComVisible(True)> _
    Public Enum MyobEmploymentCategory
        <MyobEnum("")> Null
        <MyobEnum("P")> Permanent
        <MyobEnum("T")> Temporary
    End Enum

    <ComVisible(True)> _
    Public Enum MyobEmploymentStatus
        <MyobEnum("")> Null
        <MyobEnum("F")> FullTime
        <MyobEnum("P")> PartTime
        <MyobEnum("O")> Other
        <MyobEnum("C")> Casual
    End Enum

    <ComVisible(True)> _
    Public Enum MyobMethodOfTermination
        <MyobEnum("")> Null
        <MyobEnum("C")> ByConcent
        <MyobEnum("N")> ByNotice
        <MyobEnum("S")> Summarily
        <MyobEnum("O")> Other
    End Enum

    <ComVisible(True)> _
    Public Enum MyobGender
        <MyobEnum("")> Null
        <MyobEnum("M")> Male
        <MyobEnum("F")> Female
    End Enum

    <ComVisible(True)> _
    Public Enum MyobEmploymentBasis
        <MyobEnum("0")> Individual
        <MyobEnum("1")> LabourHire
        <MyobEnum("2")> Others
    End Enum

End Namespace
